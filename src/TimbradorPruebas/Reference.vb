' Defines the data class for the Cancelacion_1 and Cancelacion_2 results and a WCF client for the
' WSTimbradoCFDI contract. Every operation except TimbrarZipAsync has two forms. The message form
' hands a request object straight to the channel. The parameter form copies its arguments into a
' new request and calls the message form through the contract interface. In the sync case it
' unwraps the result; the async parameter forms return the task for the whole response message
' instead.
Option Strict On
Option Explicit On


Namespace TimbradorPruebas
    
    ''' <summary>
    ''' The sync parameter forms of Cancelacion_1 and Cancelacion_2 return this object, taken from
    ''' the response's return member. The type is bound to the service namespace, but Unqualified
    ''' form puts each child element in no namespace. The property names must therefore match the
    ''' incoming element names exactly, and renaming one stops that element from being read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wservicios/")>  _
    Public Class wsCancelacionResponse
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private acuseField As String
        
        Private codEstatusField As String
        
        Private foliosField() As folio
        
        Private mensajeField As String
        
        ''' <summary>
        ''' Order values 0 to 3 fix the sequence in which child elements are written and read. When
        ''' any serialized member of a type carries Order, all of them must, so a new property needs
        ''' the next number.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property acuse() As String
            Get
                Return Me.acuseField
            End Get
            Set
                Me.acuseField = value
                ' The value is stored before notifying, so a handler that reads acuse sees the new
                ' value. The event fires on every assignment, including unchanged values and the
                ' assignments the serializer makes while filling the object.
                Me.RaisePropertyChanged("acuse")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property codEstatus() As String
            Get
                Return Me.codEstatusField
            End Get
            Set
                Me.codEstatusField = value
                Me.RaisePropertyChanged("codEstatus")
            End Set
        End Property
        
        ''' <summary>
        ''' folios is written as a wrapper element holding one child per array item. Each child is
        ''' named after the folio type because XmlArrayItem gives no ElementName.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2),  _
         System.Xml.Serialization.XmlArrayItemAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public Property folios() As folio()
            Get
                Return Me.foliosField
            End Get
            Set
                Me.foliosField = value
                Me.RaisePropertyChanged("folios")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=3)>  _
        Public Property mensaje() As String
            Get
                Return Me.mensajeField
            End Get
            Set
                Me.mensajeField = value
                Me.RaisePropertyChanged("mensaje")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            ' The handler list is copied to a local before the Nothing check. If another thread
            ' removes the last handler between the check and the call, the copy is still invoked
            ' and no NullReferenceException occurs. PropertyChangedEvent is the backing field VB
            ' creates for the event and is Nothing while no handler is attached.
            Dim propertyChanged As System.ComponentModel.PropertyChangedEventHandler = Me.PropertyChangedEvent
            If (Not (propertyChanged) Is Nothing) Then
                propertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
            End If
        End Sub
    End Class
    
    ''' <summary>
    ''' ClientBase opens the channel on first use and keeps it for the instance's lifetime. Closing
    ''' or disposing the instance is left to the caller. Once the channel has faulted, later calls
    ''' on the same instance fail until a new client is created.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class WSTimbradoCFDIClient
        Inherits System.ServiceModel.ClientBase(Of Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI)
        Implements Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI
        
        ''' <summary>
        ''' Takes the binding and address from the single configured client endpoint whose contract
        ''' is WSTimbradoCFDI. Construction fails if there is no such endpoint or more than one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' endpointConfigurationName selects a named client endpoint from configuration. The
        ''' overloads that also take remoteAddress keep that endpoint's binding but replace its
        ''' address.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' No configuration is read here, so timeouts and message size limits must already be set
        ''' on the binding passed in.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Message form, hidden from editors by EditorBrowsable Advanced but still callable. The
        ''' parameter form below reaches it through the interface.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Cancelacion_1(ByVal request As Global.Arrendamiento.TimbradorPruebas.Cancelacion_1Request) As Global.Arrendamiento.TimbradorPruebas.Cancelacion_1Response Implements Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI.Cancelacion_1
            Return MyBase.Channel.Cancelacion_1(request)
        End Function
        
        ''' <summary>
        ''' Each argument is copied into the request without validation or conversion, so fecha is
        ''' sent exactly as the caller formatted it.
        ''' </summary>
        Public Function Cancelacion_1(ByVal rfcEmisor As String, ByVal fecha As String, ByVal folios() As String, ByVal publicKey() As Byte, ByVal privateKey() As Byte, ByVal password As String, ByVal accesos As Global.Arrendamiento.TimbradorPruebas.accesos) As Global.Arrendamiento.TimbradorPruebas.wsCancelacionResponse
            Dim inValue As Global.Arrendamiento.TimbradorPruebas.Cancelacion_1Request = New Global.Arrendamiento.TimbradorPruebas.Cancelacion_1Request()
            inValue.rfcEmisor = rfcEmisor
            inValue.fecha = fecha
            inValue.folios = folios
            inValue.publicKey = publicKey
            inValue.privateKey = privateKey
            inValue.password = password
            inValue.accesos = accesos
            ' Casting Me to the contract interface routes the call to the message form above.
            ' Faults and communication errors from the service surface here as exceptions, because
            ' nothing catches them.
            Dim retVal As Global.Arrendamiento.TimbradorPruebas.Cancelacion_1Response = CType(Me, Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI).Cancelacion_1(inValue)
            ' Return is a VB keyword, hence the brackets. Only this member of the response message
            ' reaches the caller.
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Cancelacion_1Async(ByVal request As Global.Arrendamiento.TimbradorPruebas.Cancelacion_1Request) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorPruebas.Cancelacion_1Response) Implements Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI.Cancelacion_1Async
            Return MyBase.Channel.Cancelacion_1Async(request)
        End Function
        
        ''' <summary>
        ''' Unlike the sync overload, this returns the task for the whole Cancelacion_1Response, and
        ''' the caller reads its [return] member after awaiting.
        ''' </summary>
        Public Function Cancelacion_1Async(ByVal rfcEmisor As String, ByVal fecha As String, ByVal folios() As String, ByVal publicKey() As Byte, ByVal privateKey() As Byte, ByVal password As String, ByVal accesos As Global.Arrendamiento.TimbradorPruebas.accesos) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorPruebas.Cancelacion_1Response)
            Dim inValue As Global.Arrendamiento.TimbradorPruebas.Cancelacion_1Request = New Global.Arrendamiento.TimbradorPruebas.Cancelacion_1Request()
            inValue.rfcEmisor = rfcEmisor
            inValue.fecha = fecha
            inValue.folios = folios
            inValue.publicKey = publicKey
            inValue.privateKey = privateKey
            inValue.password = password
            inValue.accesos = accesos
            Return CType(Me, Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI).Cancelacion_1Async(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Cancelacion_2(ByVal request As Global.Arrendamiento.TimbradorPruebas.Cancelacion_2Request) As Global.Arrendamiento.TimbradorPruebas.Cancelacion_2Response Implements Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI.Cancelacion_2
            Return MyBase.Channel.Cancelacion_2(request)
        End Function
        
        ''' <summary>
        ''' Follows the same flow as Cancelacion_1, except that the request carries a signatureType
        ''' value in place of publicKey, privateKey and password.
        ''' </summary>
        Public Function Cancelacion_2(ByVal rfcEmisor As String, ByVal fecha As String, ByVal folios() As String, ByVal signatureType As Global.Arrendamiento.TimbradorPruebas.SignatureType, ByVal accesos As Global.Arrendamiento.TimbradorPruebas.accesos) As Global.Arrendamiento.TimbradorPruebas.wsCancelacionResponse
            Dim inValue As Global.Arrendamiento.TimbradorPruebas.Cancelacion_2Request = New Global.Arrendamiento.TimbradorPruebas.Cancelacion_2Request()
            inValue.rfcEmisor = rfcEmisor
            inValue.fecha = fecha
            inValue.folios = folios
            inValue.signatureType = signatureType
            inValue.accesos = accesos
            Dim retVal As Global.Arrendamiento.TimbradorPruebas.Cancelacion_2Response = CType(Me, Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI).Cancelacion_2(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function Cancelacion_2Async(ByVal request As Global.Arrendamiento.TimbradorPruebas.Cancelacion_2Request) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorPruebas.Cancelacion_2Response) Implements Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI.Cancelacion_2Async
            Return MyBase.Channel.Cancelacion_2Async(request)
        End Function
        
        Public Function Cancelacion_2Async(ByVal rfcEmisor As String, ByVal fecha As String, ByVal folios() As String, ByVal signatureType As Global.Arrendamiento.TimbradorPruebas.SignatureType, ByVal accesos As Global.Arrendamiento.TimbradorPruebas.accesos) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorPruebas.Cancelacion_2Response)
            Dim inValue As Global.Arrendamiento.TimbradorPruebas.Cancelacion_2Request = New Global.Arrendamiento.TimbradorPruebas.Cancelacion_2Request()
            inValue.rfcEmisor = rfcEmisor
            inValue.fecha = fecha
            inValue.folios = folios
            inValue.signatureType = signatureType
            inValue.accesos = accesos
            Return CType(Me, Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI).Cancelacion_2Async(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function TimbrarZip(ByVal request As Global.Arrendamiento.TimbradorPruebas.TimbrarZipRequest) As Global.Arrendamiento.TimbradorPruebas.TimbrarZipResponse Implements Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI.TimbrarZip
            Return MyBase.Channel.TimbrarZip(request)
        End Function
        
        ''' <summary>
        ''' The response's acuse is assigned to the ByRef parameter, overwriting whatever the caller
        ''' passed in, and its [return] bytes become the result. Both therefore come from the same
        ''' response.
        ''' </summary>
        Public Function TimbrarZip(ByVal accesos As Global.Arrendamiento.TimbradorPruebas.accesos, ByVal zip() As Byte, ByRef acuse As Global.Arrendamiento.TimbradorPruebas.acuseRecepcionZip) As Byte()
            Dim inValue As Global.Arrendamiento.TimbradorPruebas.TimbrarZipRequest = New Global.Arrendamiento.TimbradorPruebas.TimbrarZipRequest()
            inValue.accesos = accesos
            inValue.zip = zip
            Dim retVal As Global.Arrendamiento.TimbradorPruebas.TimbrarZipResponse = CType(Me, Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI).TimbrarZip(inValue)
            acuse = retVal.acuse
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Only the message form exists for this call, and it carries no EditorBrowsable attribute.
        ''' Callers build the TimbrarZipRequest themselves and, after awaiting, read both acuse and
        ''' [return] from the response.
        ''' </summary>
        Public Function TimbrarZipAsync(ByVal request As Global.Arrendamiento.TimbradorPruebas.TimbrarZipRequest) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorPruebas.TimbrarZipResponse) Implements Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI.TimbrarZipAsync
            Return MyBase.Channel.TimbrarZipAsync(request)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function TimbrarCFDI(ByVal request As Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIRequest) As Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIResponse Implements Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI.TimbrarCFDI
            Return MyBase.Channel.TimbrarCFDI(request)
        End Function
        
        ''' <summary>
        ''' comprobante is sent as plain text, not parsed here, and the response's acuseCFDI member
        ''' is returned.
        ''' </summary>
        Public Function TimbrarCFDI(ByVal accesos As Global.Arrendamiento.TimbradorPruebas.accesos, ByVal comprobante As String) As Global.Arrendamiento.TimbradorPruebas.acuseCFDI
            Dim inValue As Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIRequest = New Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIRequest()
            inValue.accesos = accesos
            inValue.comprobante = comprobante
            Dim retVal As Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIResponse = CType(Me, Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI).TimbrarCFDI(inValue)
            Return retVal.acuseCFDI
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function TimbrarCFDIAsync(ByVal request As Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIRequest) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIResponse) Implements Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI.TimbrarCFDIAsync
            Return MyBase.Channel.TimbrarCFDIAsync(request)
        End Function
        
        Public Function TimbrarCFDIAsync(ByVal accesos As Global.Arrendamiento.TimbradorPruebas.accesos, ByVal comprobante As String) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIResponse)
            Dim inValue As Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIRequest = New Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIRequest()
            inValue.accesos = accesos
            inValue.comprobante = comprobante
            Return CType(Me, Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI).TimbrarCFDIAsync(inValue)
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function TimbrarCFDIV2(ByVal request As Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIV2Request) As Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIV2Response Implements Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI.TimbrarCFDIV2
            Return MyBase.Channel.TimbrarCFDIV2(request)
        End Function
        
        ''' <summary>
        ''' Takes the same arguments and returns the same type as TimbrarCFDI, but it builds a
        ''' TimbrarCFDIV2Request and calls the separate TimbrarCFDIV2 contract member.
        ''' </summary>
        Public Function TimbrarCFDIV2(ByVal accesos As Global.Arrendamiento.TimbradorPruebas.accesos, ByVal comprobante As String) As Global.Arrendamiento.TimbradorPruebas.acuseCFDI
            Dim inValue As Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIV2Request = New Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIV2Request()
            inValue.accesos = accesos
            inValue.comprobante = comprobante
            Dim retVal As Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIV2Response = CType(Me, Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI).TimbrarCFDIV2(inValue)
            Return retVal.acuseCFDI
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Function TimbrarCFDIV2Async(ByVal request As Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIV2Request) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIV2Response) Implements Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI.TimbrarCFDIV2Async
            Return MyBase.Channel.TimbrarCFDIV2Async(request)
        End Function
        
        ''' <summary>
        ''' Returns the task for the whole TimbrarCFDIV2Response rather than the unwrapped
        ''' acuseCFDI.
        ''' </summary>
        Public Function TimbrarCFDIV2Async(ByVal accesos As Global.Arrendamiento.TimbradorPruebas.accesos, ByVal comprobante As String) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIV2Response)
            Dim inValue As Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIV2Request = New Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIV2Request()
            inValue.accesos = accesos
            inValue.comprobante = comprobante
            Return CType(Me, Global.Arrendamiento.TimbradorPruebas.WSTimbradoCFDI).TimbrarCFDIV2Async(inValue)
        End Function
    End Class
End Namespace
