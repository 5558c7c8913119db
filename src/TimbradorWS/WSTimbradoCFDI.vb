Option Strict On
Option Explicit On


Namespace TimbradorWS
    
    ''' <summary>
    ''' Production copy of the contract. It is identical to TimbradorPruebas except for the .NET
    ''' namespace and ConfigurationName, which selects the production endpoint from configuration.
    ''' Keep the operations of both copies matching.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="http://wservicios/", ConfigurationName:="TimbradorWS.WSTimbradoCFDI")>  _
    Public Interface WSTimbradoCFDI
        
        ''' <summary>
        ''' "return" must match the reply element the service sends. XmlSerializer formats bodies
        ''' and declared faults.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/Cancelacion_1Request", ReplyAction:="http://wservicios/WSTimbradoCFDI/Cancelacion_1Response")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function Cancelacion_1(ByVal request As Global.Arrendamiento.TimbradorWS.Cancelacion_1Request) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> Global.Arrendamiento.TimbradorWS.Cancelacion_1Response
        
        ''' <summary>
        ''' Same Action and ReplyAction as Cancelacion_1, so both map to one service operation.
        ''' Change them together.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/Cancelacion_1Request", ReplyAction:="http://wservicios/WSTimbradoCFDI/Cancelacion_1Response")>  _
        Function Cancelacion_1Async(ByVal request As Global.Arrendamiento.TimbradorWS.Cancelacion_1Request) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorWS.Cancelacion_1Response)
        
        ''' <summary>
        ''' Cancelacion_2 takes and returns message-contract wrapper types, so the SOAP body layout
        ''' comes from Cancelacion_2Request and Cancelacion_2Response, not from a parameter list.
        ''' With SupportFaults set, XmlSerializer also reads the service's declared faults. As with
        ''' the first cancellation, the reply part is named "return", and that name must match the
        ''' element the service sends or the response will not deserialize.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/Cancelacion_2Request", ReplyAction:="http://wservicios/WSTimbradoCFDI/Cancelacion_2Response")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function Cancelacion_2(ByVal request As Global.Arrendamiento.TimbradorWS.Cancelacion_2Request) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> Global.Arrendamiento.TimbradorWS.Cancelacion_2Response
        
        ''' <summary>
        ''' Cancelacion_2Async is the task-based twin of Cancelacion_2. Its Action and ReplyAction
        ''' are identical, so WCF treats the pair as a single operation. A caller awaits the Task
        ''' instead of blocking the calling thread. If either Action string is edited on only one of
        ''' the two methods, they become separate operations.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/Cancelacion_2Request", ReplyAction:="http://wservicios/WSTimbradoCFDI/Cancelacion_2Response")>  _
        Function Cancelacion_2Async(ByVal request As Global.Arrendamiento.TimbradorWS.Cancelacion_2Request) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorWS.Cancelacion_2Response)
        
        ''' <summary>
        ''' TimbrarZip has no MessageParameterAttribute on its return, unlike the cancellation and
        ''' TimbrarCFDI operations, so no reply part name is overridden here. Adding one would
        ''' change which reply element the client expects. Like the others, it declares
        ''' XmlSerializer formatting with fault support.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/TimbrarZipRequest", ReplyAction:="http://wservicios/WSTimbradoCFDI/TimbrarZipResponse")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function TimbrarZip(ByVal request As Global.Arrendamiento.TimbradorWS.TimbrarZipRequest) As Global.Arrendamiento.TimbradorWS.TimbrarZipResponse
        
        ''' <summary>
        ''' TimbrarZipAsync mirrors TimbrarZip's Action and ReplyAction so both signatures map to
        ''' one operation. The awaited Task completes with the same TimbrarZipResponse wrapper that
        ''' the synchronous call returns directly.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/TimbrarZipRequest", ReplyAction:="http://wservicios/WSTimbradoCFDI/TimbrarZipResponse")>  _
        Function TimbrarZipAsync(ByVal request As Global.Arrendamiento.TimbradorWS.TimbrarZipRequest) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorWS.TimbrarZipResponse)
        
        ''' <summary>
        ''' This reply part is "acuseCFDI" rather than "return".
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/TimbrarCFDIRequest", ReplyAction:="http://wservicios/WSTimbradoCFDI/TimbrarCFDIResponse")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function TimbrarCFDI(ByVal request As Global.Arrendamiento.TimbradorWS.TimbrarCFDIRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="acuseCFDI")> Global.Arrendamiento.TimbradorWS.TimbrarCFDIResponse
        
        ''' <summary>
        ''' TimbrarCFDIAsync must keep exactly the Action and ReplyAction of TimbrarCFDI and stay
        ''' distinct from the TimbrarCFDIV2 strings. WCF rejects a contract in which two different
        ''' operations claim the same Action.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/TimbrarCFDIRequest", ReplyAction:="http://wservicios/WSTimbradoCFDI/TimbrarCFDIResponse")>  _
        Function TimbrarCFDIAsync(ByVal request As Global.Arrendamiento.TimbradorWS.TimbrarCFDIRequest) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorWS.TimbrarCFDIResponse)
        
        ''' <summary>
        ''' A distinct operation with its own Action. Its reply is also named "acuseCFDI".
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/TimbrarCFDIV2Request", ReplyAction:="http://wservicios/WSTimbradoCFDI/TimbrarCFDIV2Response")>  _
        <System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true)>  _
        Function TimbrarCFDIV2(ByVal request As Global.Arrendamiento.TimbradorWS.TimbrarCFDIV2Request) As <System.ServiceModel.MessageParameterAttribute(Name:="acuseCFDI")> Global.Arrendamiento.TimbradorWS.TimbrarCFDIV2Response
        
        ''' <summary>
        ''' TimbrarCFDIV2Async pairs with TimbrarCFDIV2 through the shared V2 Action and ReplyAction
        ''' and returns a Task of the V2 response wrapper. Any change to the V2 operation's strings
        ''' or types has to be made on both methods.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="http://wservicios/WSTimbradoCFDI/TimbrarCFDIV2Request", ReplyAction:="http://wservicios/WSTimbradoCFDI/TimbrarCFDIV2Response")>  _
        Function TimbrarCFDIV2Async(ByVal request As Global.Arrendamiento.TimbradorWS.TimbrarCFDIV2Request) As System.Threading.Tasks.Task(Of Global.Arrendamiento.TimbradorWS.TimbrarCFDIV2Response)
    End Interface
    
End Namespace
