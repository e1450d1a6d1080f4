Namespace SyvovexServiceTest
    
    ''' <summary>
    ''' XML data type in the service namespace that holds a single message string. It inherits
    ''' Object, not a framework exception type, so it cannot be thrown or caught. Inside this
    ''' namespace, the unqualified name IOException refers to this class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://webservice.syvovex.com/")>  _
    Public Class IOException
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing field for message. Inside this class only the property setter writes it, so each
        ''' write also raises PropertyChanged.
        ''' </summary>
        Private messageField As String
        
        ''' <summary>
        ''' The XML serializer needs a public parameterless constructor to create the object before
        ''' it sets message.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Order 0 with Form Unqualified writes message as the first child element, without the
        ''' type's namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set
                Me.messageField = value
                ' Every assignment raises PropertyChanged, even when the value is unchanged. That
                ' includes assignments made while the XML serializer fills the object.
                Me.RaisePropertyChanged("message")
            End Set
        End Property
        
        ''' <summary>
        ''' Event required by INotifyPropertyChanged. Listeners such as data bindings attach here to
        ''' learn that message was set.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected, so a derived class can raise the event for its own properties. The name
        ''' passed in is not checked against any real property.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' RaiseEvent does nothing when no handler is attached, so no null check is needed.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Has the same shape as IOException above. Within this namespace, the unqualified name
    ''' Exception resolves to this data class rather than System.Exception, and this class cannot be
    ''' thrown.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2046.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://webservice.syvovex.com/")>  _
    Public Class Exception
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Backing field, written here only through the message setter.
        ''' </summary>
        Private messageField As String
        
        ''' <summary>
        ''' Parameterless constructor that the XML serializer uses to create the object.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' message is the only element of this type, at Order 0, and is written without the
        ''' namespace.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property message() As String
            Get
                Return Me.messageField
            End Get
            Set
                ' As in IOException, each assignment raises PropertyChanged, including one that
                ' does not change the value.
                Me.messageField = value
                Me.RaisePropertyChanged("message")
            End Set
        End Property
        
        ''' <summary>
        ''' INotifyPropertyChanged event. It fires from the message setter.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so subclasses can report their own property changes.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for ApplyInvoiceNumber. Its wrapper element is named after the operation and
    ''' holds five string members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ApplyInvoiceNumber", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Public Class ApplyInvoiceNumberRequest
        
        ''' <summary>
        ''' The Order values fix the element sequence year, month, officeid, posno, posid.
        ''' Reordering or renumbering them changes the XML on the wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public year As String
        
        ''' <summary>
        ''' month follows year, at Order 1. It is free text with no format check here.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public month As String
        
        ''' <summary>
        ''' officeid is at Order 2, because this request has no invoicetype member.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public officeid As String
        
        ''' <summary>
        ''' posno is the fourth element, at Order 3.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posno As String
        
        ''' <summary>
        ''' posid is the last element, at Order 4.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posid As String
        
        ''' <summary>
        ''' The parameterless constructor lets the serializer create the object before filling its
        ''' fields.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' The constructor arguments follow the same sequence as the Order values. All are strings,
        ''' so a swapped argument is not caught here.
        ''' </summary>
        Public Sub New(ByVal year As String, ByVal month As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String)
            MyBase.New
            Me.year = year
            Me.month = month
            Me.officeid = officeid
            Me.posno = posno
            Me.posid = posid
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply message for ApplyInvoiceNumber. Its return string is what the string overload of
    ''' ApplyInvoiceNumber in the client hands back.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="ApplyInvoiceNumberResponse", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Public Class ApplyInvoiceNumberResponse
        
        ''' <summary>
        ''' The raw reply text. It stays Nothing if the service sends no return element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As String
        
        ''' <summary>
        ''' Lets the object be created empty and filled in afterwards, as when a reply is read.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the given string with no validation.
        ''' </summary>
        Public Sub New(ByVal [return] As String)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for UploadVoidInvoice. Its members are invoicexml followed by the three
    ''' shared identifiers, and the wrapper name is what marks the operation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadVoidInvoice", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Public Class UploadVoidInvoiceRequest
        
        ''' <summary>
        ''' The invoice XML travels as a string, so the serializer escapes it as text inside
        ''' invoicexml rather than nesting it as child elements.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public invoicexml As String
        
        ''' <summary>
        ''' officeid is the second element, at Order 1.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public officeid As String
        
        ''' <summary>
        ''' posno is the third element, at Order 2.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posno As String
        
        ''' <summary>
        ''' posid is the last element, at Order 3.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posid As String
        
        ''' <summary>
        ''' For callers that fill the fields one by one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Parameters follow the Order sequence, and each value is stored as passed.
        ''' </summary>
        Public Sub New(ByVal invoicexml As String, ByVal officeid As String, ByVal posno As String, ByVal posid As String)
            MyBase.New
            Me.invoicexml = invoicexml
            Me.officeid = officeid
            Me.posno = posno
            Me.posid = posid
        End Sub
    End Class
    
    ''' <summary>
    ''' Reply message for UploadVoidInvoice, with a single string member.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="UploadVoidInvoiceResponse", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Public Class UploadVoidInvoiceResponse
        
        ''' <summary>
        ''' The service's answer as unparsed text.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the reply string unchanged.
        ''' </summary>
        Public Sub New(ByVal [return] As String)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
    ''' <summary>
    ''' Request message for TakeInvoiceNumber. It carries applyid and the three shared identifiers,
    ''' in Order 0 to 3.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="TakeInvoiceNumber", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Public Class TakeInvoiceNumberRequest
        
        ''' <summary>
        ''' Taking numbers is keyed by the applyid string, not by year and month as in
        ''' ApplyInvoiceNumber.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public applyid As String
        
        ''' <summary>
        ''' officeid is at Order 1, right after applyid.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public officeid As String
        
        ''' <summary>
        ''' posno is the third element, at Order 2.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posno As String
        
        ''' <summary>
        ''' posid is the last element, at Order 3.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public posid As String
        
        ''' <summary>
        ''' Empty constructor for setting fields individually.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Arguments map onto applyid, officeid, posno and posid in Order sequence. Because all
        ''' four are strings, swapped arguments are not caught here.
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
    ''' Reply message for TakeInvoiceNumber. The client's string overload returns its return field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="TakeInvoiceNumberResponse", WrapperNamespace:="http://webservice.syvovex.com/", IsWrapped:=true)>  _
    Public Class TakeInvoiceNumberResponse
        
        ''' <summary>
        ''' Raw reply text. It is Nothing if the element is missing from the reply.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute(Namespace:="http://webservice.syvovex.com/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As String
        
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Stores the given string as the reply value.
        ''' </summary>
        Public Sub New(ByVal [return] As String)
            MyBase.New
            Me.[return] = [return]
        End Sub
    End Class
    
End Namespace
