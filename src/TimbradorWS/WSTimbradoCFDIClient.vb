' Wraps a SOAP service in a typed WCF client: cancellation calls take an issuer id, a date, folio
' strings and credentials, and stamping calls take a document string or a zip payload. Each
' operation comes in two shapes. A request-object method hands a message contract object straight
' to the channel from ClientBase. A parameter-list method copies its arguments into a new request
' object and calls the first shape through the contract interface. Synchronous convenience methods
' return only the useful member of the response, while the async ones hand back the whole response
' Task.
Namespace TimbradorWS
    
    ''' <summary>
    ''' DebuggerStepThrough makes the debugger step over these members, so a failure inside them
    ''' surfaces at the caller's line or inside WCF.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0")>  _
    Public Class WSTimbradoCFDIClient
        Inherits System.ServiceModel.ClientBase(Of Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI)
        Implements Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI
        
        ''' <summary>
        ''' With no name given, WCF looks up the configured client endpoint for this contract, and
        ''' construction fails if the configuration has none or more than one.
        ''' </summary>
        Public Sub New()
            MyBase.New
        End Sub
        
        ''' <summary>
        ''' Selects the named client endpoint from the application configuration, taking its binding
        ''' and address from there.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String)
            MyBase.New(endpointConfigurationName)
        End Sub
        
        ''' <summary>
        ''' Uses the named endpoint's binding and settings but replaces its configured address with
        ''' the given URI string.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As String)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Same as the string form, but the address comes as an EndpointAddress, so it can carry
        ''' identity or headers along with the URI.
        ''' </summary>
        Public Sub New(ByVal endpointConfigurationName As String, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(endpointConfigurationName, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Skips configuration entirely: the caller supplies both binding and address, so no config
        ''' entry is needed for this constructor.
        ''' </summary>
        Public Sub New(ByVal binding As System.ServiceModel.Channels.Binding, ByVal remoteAddress As System.ServiceModel.EndpointAddress)
            MyBase.New(binding, remoteAddress)
        End Sub
        
        ''' <summary>
        ''' Hidden from IntelliSense by default (Advanced); this is the contract member that
        ''' actually sends the message, and every other Cancelacion_1 overload ends up here.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function Cancelacion_1(ByVal request As Global.Arrendamiento.TimbradorWS.Cancelacion_1Request) As Global.Arrendamiento.TimbradorWS.Cancelacion_1Response Implements Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI.Cancelacion_1
            ' Channel is created and the client opened on first use if the caller has not opened
            ' it; transport and SOAP faults propagate to the caller as exceptions.
            Return MyBase.Channel.Cancelacion_1(request)
        End Function
        
        ''' <summary>
        ''' The key material arrays and password are placed in the outgoing request exactly as
        ''' supplied; the folios array is assigned by reference, so the caller should not change it
        ''' until the call returns.
        ''' </summary>
        Public Function Cancelacion_1(ByVal rfcEmisor As String, ByVal fecha As String, ByVal folios() As String, ByVal publicKey() As Byte, ByVal privateKey() As Byte, ByVal password As String, ByVal accesos As Global.Arrendamiento.TimbradorWS.accesos) As Global.Arrendamiento.TimbradorWS.wsCancelacionResponse
            Dim inValue As Global.Arrendamiento.TimbradorWS.Cancelacion_1Request = New Global.Arrendamiento.TimbradorWS.Cancelacion_1Request()
            inValue.rfcEmisor = rfcEmisor
            inValue.fecha = fecha
            inValue.folios = folios
            inValue.publicKey = publicKey
            inValue.privateKey = privateKey
            inValue.password = password
            inValue.accesos = accesos
            ' Casting Me to the contract interface routes the call to the request-object method
            ' above, keeping a single channel call site per operation.
            Dim retVal As Global.Arrendamiento.TimbradorWS.Cancelacion_1Response = CType(Me,Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI).Cancelacion_1(inValue)
            ' Return is a keyword, so the response member is bracketed; a Nothing response would
            ' raise NullReferenceException here rather than returning Nothing.
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Asynchronous counterpart of the contract member; the returned Task completes with the
        ''' full response or faults with the channel's exception.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function Cancelacion_1Async(ByVal request As Global.Arrendamiento.TimbradorWS.Cancelacion_1Request) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorWS.Cancelacion_1Response) Implements Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI.Cancelacion_1Async
            Return MyBase.Channel.Cancelacion_1Async(request)
        End Function
        
        ''' <summary>
        ''' Builds the same request as the synchronous form, but the caller must read the return
        ''' member from the completed response themselves.
        ''' </summary>
        Public Function Cancelacion_1Async(ByVal rfcEmisor As String, ByVal fecha As String, ByVal folios() As String, ByVal publicKey() As Byte, ByVal privateKey() As Byte, ByVal password As String, ByVal accesos As Global.Arrendamiento.TimbradorWS.accesos) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorWS.Cancelacion_1Response)
            Dim inValue As Global.Arrendamiento.TimbradorWS.Cancelacion_1Request = New Global.Arrendamiento.TimbradorWS.Cancelacion_1Request()
            inValue.rfcEmisor = rfcEmisor
            inValue.fecha = fecha
            inValue.folios = folios
            inValue.publicKey = publicKey
            inValue.privateKey = privateKey
            inValue.password = password
            inValue.accesos = accesos
            ' The request is fully built before the Task starts, so later changes to the caller's
            ' arrays may still affect what gets serialized if they happen before sending.
            Return CType(Me,Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI).Cancelacion_1Async(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for the second cancellation form; its request carries a SignatureType
        ''' instead of raw key bytes and a password.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function Cancelacion_2(ByVal request As Global.Arrendamiento.TimbradorWS.Cancelacion_2Request) As Global.Arrendamiento.TimbradorWS.Cancelacion_2Response Implements Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI.Cancelacion_2
            Return MyBase.Channel.Cancelacion_2(request)
        End Function
        
        ''' <summary>
        ''' Packs issuer, date, folios, signature type and access data into a Cancelacion_2Request;
        ''' no argument is validated before sending.
        ''' </summary>
        Public Function Cancelacion_2(ByVal rfcEmisor As String, ByVal fecha As String, ByVal folios() As String, ByVal signatureType As Global.Arrendamiento.TimbradorWS.SignatureType, ByVal accesos As Global.Arrendamiento.TimbradorWS.accesos) As Global.Arrendamiento.TimbradorWS.wsCancelacionResponse
            Dim inValue As Global.Arrendamiento.TimbradorWS.Cancelacion_2Request = New Global.Arrendamiento.TimbradorWS.Cancelacion_2Request()
            inValue.rfcEmisor = rfcEmisor
            inValue.fecha = fecha
            inValue.folios = folios
            inValue.signatureType = signatureType
            inValue.accesos = accesos
            ' Dispatches through the interface to the request-object method, then unwraps the
            ' wsCancelacionResponse on the next line.
            Dim retVal As Global.Arrendamiento.TimbradorWS.Cancelacion_2Response = CType(Me,Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI).Cancelacion_2(inValue)
            Return retVal.[return]
        End Function
        
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function Cancelacion_2Async(ByVal request As Global.Arrendamiento.TimbradorWS.Cancelacion_2Request) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorWS.Cancelacion_2Response) Implements Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI.Cancelacion_2Async
            Return MyBase.Channel.Cancelacion_2Async(request)
        End Function
        
        ''' <summary>
        ''' Async version returning the whole Cancelacion_2Response Task; unwrapping is left to the
        ''' caller.
        ''' </summary>
        Public Function Cancelacion_2Async(ByVal rfcEmisor As String, ByVal fecha As String, ByVal folios() As String, ByVal signatureType As Global.Arrendamiento.TimbradorWS.SignatureType, ByVal accesos As Global.Arrendamiento.TimbradorWS.accesos) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorWS.Cancelacion_2Response)
            Dim inValue As Global.Arrendamiento.TimbradorWS.Cancelacion_2Request = New Global.Arrendamiento.TimbradorWS.Cancelacion_2Request()
            inValue.rfcEmisor = rfcEmisor
            inValue.fecha = fecha
            inValue.folios = folios
            inValue.signatureType = signatureType
            inValue.accesos = accesos
            Return CType(Me,Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI).Cancelacion_2Async(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for the zip stamping call; its response carries both a byte array and a
        ''' separate acuse object.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TimbrarZip(ByVal request As Global.Arrendamiento.TimbradorWS.TimbrarZipRequest) As Global.Arrendamiento.TimbradorWS.TimbrarZipResponse Implements Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI.TimbrarZip
            Return MyBase.Channel.TimbrarZip(request)
        End Function
        
        ''' <summary>
        ''' The acuse parameter is an out value: it is overwritten only after the service call
        ''' succeeds, so if the call throws it keeps whatever the caller passed in.
        ''' </summary>
        Public Function TimbrarZip(ByVal accesos As Global.Arrendamiento.TimbradorWS.accesos, ByVal zip() As Byte, <System.Runtime.InteropServices.OutAttribute()> ByRef acuse As Global.Arrendamiento.TimbradorWS.acuseRecepcionZip) As Byte()
            Dim inValue As Global.Arrendamiento.TimbradorWS.TimbrarZipRequest = New Global.Arrendamiento.TimbradorWS.TimbrarZipRequest()
            inValue.accesos = accesos
            inValue.zip = zip
            ' The zip array goes into the request by reference and is not copied or checked for
            ' length.
            Dim retVal As Global.Arrendamiento.TimbradorWS.TimbrarZipResponse = CType(Me,Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI).TimbrarZip(inValue)
            ' The acuse is taken from the response before the byte result is returned, so both
            ' outputs come from the same reply.
            acuse = retVal.acuse
            Return retVal.[return]
        End Function
        
        ''' <summary>
        ''' Async zip call using the request object only; the caller reads both acuse and the return
        ''' bytes from the completed response.
        ''' </summary>
        Public Function TimbrarZipAsync(ByVal request As Global.Arrendamiento.TimbradorWS.TimbrarZipRequest) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorWS.TimbrarZipResponse) Implements Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI.TimbrarZipAsync
            Return MyBase.Channel.TimbrarZipAsync(request)
        End Function
        
        ''' <summary>
        ''' Contract member for stamping a single document passed as a string.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TimbrarCFDI(ByVal request As Global.Arrendamiento.TimbradorWS.TimbrarCFDIRequest) As Global.Arrendamiento.TimbradorWS.TimbrarCFDIResponse Implements Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI.TimbrarCFDI
            Return MyBase.Channel.TimbrarCFDI(request)
        End Function
        
        ''' <summary>
        ''' The comprobante string goes into the request unchanged, so any encoding or escaping must
        ''' already be done by the caller.
        ''' </summary>
        Public Function TimbrarCFDI(ByVal accesos As Global.Arrendamiento.TimbradorWS.accesos, ByVal comprobante As String) As Global.Arrendamiento.TimbradorWS.acuseCFDI
            Dim inValue As Global.Arrendamiento.TimbradorWS.TimbrarCFDIRequest = New Global.Arrendamiento.TimbradorWS.TimbrarCFDIRequest()
            inValue.accesos = accesos
            inValue.comprobante = comprobante
            Dim retVal As Global.Arrendamiento.TimbradorWS.TimbrarCFDIResponse = CType(Me,Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI).TimbrarCFDI(inValue)
            ' Unlike the cancellation wrappers, the useful member here is acuseCFDI rather than
            ' return.
            Return retVal.acuseCFDI
        End Function
        
        ''' <summary>
        ''' Async contract member for single-document stamping; the Task yields the whole
        ''' TimbrarCFDIResponse.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TimbrarCFDIAsync(ByVal request As Global.Arrendamiento.TimbradorWS.TimbrarCFDIRequest) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorWS.TimbrarCFDIResponse) Implements Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI.TimbrarCFDIAsync
            Return MyBase.Channel.TimbrarCFDIAsync(request)
        End Function
        
        ''' <summary>
        ''' Builds the request from access data and document string, then defers to the async
        ''' contract member through the interface cast.
        ''' </summary>
        Public Function TimbrarCFDIAsync(ByVal accesos As Global.Arrendamiento.TimbradorWS.accesos, ByVal comprobante As String) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorWS.TimbrarCFDIResponse)
            Dim inValue As Global.Arrendamiento.TimbradorWS.TimbrarCFDIRequest = New Global.Arrendamiento.TimbradorWS.TimbrarCFDIRequest()
            inValue.accesos = accesos
            inValue.comprobante = comprobante
            Return CType(Me,Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI).TimbrarCFDIAsync(inValue)
        End Function
        
        ''' <summary>
        ''' Contract member for the V2 stamping operation; request and response types differ from
        ''' TimbrarCFDI, but its wrapper returns the same acuseCFDI type.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TimbrarCFDIV2(ByVal request As Global.Arrendamiento.TimbradorWS.TimbrarCFDIV2Request) As Global.Arrendamiento.TimbradorWS.TimbrarCFDIV2Response Implements Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI.TimbrarCFDIV2
            Return MyBase.Channel.TimbrarCFDIV2(request)
        End Function
        
        ''' <summary>
        ''' Same packing and unwrapping as TimbrarCFDI, but the message goes to the V2 operation on
        ''' the service.
        ''' </summary>
        Public Function TimbrarCFDIV2(ByVal accesos As Global.Arrendamiento.TimbradorWS.accesos, ByVal comprobante As String) As Global.Arrendamiento.TimbradorWS.acuseCFDI
            Dim inValue As Global.Arrendamiento.TimbradorWS.TimbrarCFDIV2Request = New Global.Arrendamiento.TimbradorWS.TimbrarCFDIV2Request()
            inValue.accesos = accesos
            inValue.comprobante = comprobante
            Dim retVal As Global.Arrendamiento.TimbradorWS.TimbrarCFDIV2Response = CType(Me,Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI).TimbrarCFDIV2(inValue)
            Return retVal.acuseCFDI
        End Function
        
        ''' <summary>
        ''' Async contract member for V2 stamping, passing the request object straight to the
        ''' channel.
        ''' </summary>
        <System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Function TimbrarCFDIV2Async(ByVal request As Global.Arrendamiento.TimbradorWS.TimbrarCFDIV2Request) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorWS.TimbrarCFDIV2Response) Implements Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI.TimbrarCFDIV2Async
            Return MyBase.Channel.TimbrarCFDIV2Async(request)
        End Function
        
        ''' <summary>
        ''' Packs access data and document into a V2 request and returns the whole response Task
        ''' without unwrapping acuseCFDI.
        ''' </summary>
        Public Function TimbrarCFDIV2Async(ByVal accesos As Global.Arrendamiento.TimbradorWS.accesos, ByVal comprobante As String) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorWS.TimbrarCFDIV2Response)
            Dim inValue As Global.Arrendamiento.TimbradorWS.TimbrarCFDIV2Request = New Global.Arrendamiento.TimbradorWS.TimbrarCFDIV2Request()
            inValue.accesos = accesos
            inValue.comprobante = comprobante
            Return CType(Me,Global.Arrendamiento.TimbradorWS.WSTimbradoCFDI).TimbrarCFDIV2Async(inValue)
        End Function
    End Class
End Namespace
