Option Strict On
Option Explicit On


Namespace TimbradorPruebas
    
    ''' <summary>
    ''' ConfigurationName is the contract name that an endpoint entry in the application
    ''' configuration must name to bind to this interface. Renaming it without updating that entry
    ''' leaves the endpoint unmatched.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://wservicios/", ConfigurationName:="TimbradorPruebas.WSTimbradoCFDI")>  _
    Public Interface WSTimbradoCFDI
        
        ''' <summary>
        ''' XmlSerializerFormat makes WCF serialize the request and response with XmlSerializer
        ''' instead of the default DataContractSerializer, and SupportFaults lets SOAP faults be
        ''' read with that serializer too. The MessageParameter name "return" sets the XML element
        ''' name expected for the reply.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/Cancelacion_1Request", ReplyAction:="http://wservicios/WSTimbradoCFDI/Cancelacion_1Response")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function Cancelacion_1(ByVal request As Global.Arrendamiento.TimbradorPruebas.Cancelacion_1Request) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> Global.Arrendamiento.TimbradorPruebas.Cancelacion_1Response
        
        ''' <summary>
        ''' This has the same Action and ReplyAction as Cancelacion_1, so it is the awaitable form
        ''' of that one operation rather than a separate message. Changing the strings on only one
        ''' member of the pair breaks that pairing.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/Cancelacion_1Request", ReplyAction:="http://wservicios/WSTimbradoCFDI/Cancelacion_1Response")>  _
        Function Cancelacion_1Async(ByVal request As Global.Arrendamiento.TimbradorPruebas.Cancelacion_1Request) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorPruebas.Cancelacion_1Response)
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/Cancelacion_2Request", ReplyAction:="http://wservicios/WSTimbradoCFDI/Cancelacion_2Response")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function Cancelacion_2(ByVal request As Global.Arrendamiento.TimbradorPruebas.Cancelacion_2Request) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> Global.Arrendamiento.TimbradorPruebas.Cancelacion_2Response
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/Cancelacion_2Request", ReplyAction:="http://wservicios/WSTimbradoCFDI/Cancelacion_2Response")>  _
        Function Cancelacion_2Async(ByVal request As Global.Arrendamiento.TimbradorPruebas.Cancelacion_2Request) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorPruebas.Cancelacion_2Response)
        
        ''' <summary>
        ''' Unlike the other blocking methods, this return value carries no MessageParameter name,
        ''' so no reply element name is set at this point.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/TimbrarZipRequest", ReplyAction:="http://wservicios/WSTimbradoCFDI/TimbrarZipResponse")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function TimbrarZip(ByVal request As Global.Arrendamiento.TimbradorPruebas.TimbrarZipRequest) As Global.Arrendamiento.TimbradorPruebas.TimbrarZipResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/TimbrarZipRequest", ReplyAction:="http://wservicios/WSTimbradoCFDI/TimbrarZipResponse")>  _
        Function TimbrarZipAsync(ByVal request As Global.Arrendamiento.TimbradorPruebas.TimbrarZipRequest) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorPruebas.TimbrarZipResponse)
        
        ''' <summary>
        ''' The reply is named "acuseCFDI" here and in TimbrarCFDIV2, against "return" for both
        ''' cancellation calls. The name must match the element the service sends.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/TimbrarCFDIRequest", ReplyAction:="http://wservicios/WSTimbradoCFDI/TimbrarCFDIResponse")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function TimbrarCFDI(ByVal request As Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="acuseCFDI")> Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/TimbrarCFDIRequest", ReplyAction:="http://wservicios/WSTimbradoCFDI/TimbrarCFDIResponse")>  _
        Function TimbrarCFDIAsync(ByVal request As Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIRequest) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIResponse)
        
        ''' <summary>
        ''' TimbrarCFDIV2 is a distinct operation with its own request and response types and its
        ''' own Action URIs. It is not an overload of TimbrarCFDI.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/TimbrarCFDIV2Request", ReplyAction:="http://wservicios/WSTimbradoCFDI/TimbrarCFDIV2Response")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function TimbrarCFDIV2(ByVal request As Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIV2Request) As <System.ServiceModel.MessageParameterAttribute(Name:="acuseCFDI")> Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIV2Response
        
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/TimbrarCFDIV2Request", ReplyAction:="http://wservicios/WSTimbradoCFDI/TimbrarCFDIV2Response")>  _
        Function TimbrarCFDIV2Async(ByVal request As Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIV2Request) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorPruebas.TimbrarCFDIV2Response)
    End Interface
    
End Namespace
