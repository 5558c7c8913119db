Option Strict On
Option Explicit On


Namespace TimbradorPruebas
    
    ''' <summary>
    ''' Request of TimbrarCFDI: the wrapper element TimbrarCFDI in http://wservicios/ holding the
    ''' unqualified elements accesos and comprobante (the CFDI as a string).
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="TimbrarCFDI", WrapperNamespace:="http://wservicios/", IsWrapped:=true)>  _
    Partial Public Class TimbrarCFDIRequest
        
        ''' <summary>
        ''' Order 0 puts accesos first inside the TimbrarCFDI wrapper. The serializer writes body
        ''' members in ascending Order, so swapping the Order values would also swap the element
        ''' sequence on the wire.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public accesos As Global.Arrendamiento.TimbradorPruebas.accesos
        
        ''' <summary>
        ''' The CFDI travels as text. The serializer escapes its markup, so "&lt;cfdi:Comprobante"
        ''' goes out as "&amp;lt;cfdi:Comprobante" inside one comprobante element rather than as
        ''' nested XML.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public comprobante As String
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="TimbrarCFDIResponse", WrapperNamespace:="http://wservicios/", IsWrapped:=true)>  _
    Partial Public Class TimbrarCFDIResponse
        
        ''' <summary>
        ''' acuseCFDI is the only body member read from the TimbrarCFDIResponse wrapper. It is left
        ''' as Nothing when the reply lacks an unqualified acuseCFDI element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public acuseCFDI As Global.Arrendamiento.TimbradorPruebas.acuseCFDI
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="TimbrarCFDIV2", WrapperNamespace:="http://wservicios/", IsWrapped:=true)>  _
    Partial Public Class TimbrarCFDIV2Request
        
        ''' <summary>
        ''' Same position as in TimbrarCFDIRequest: the credentials come first, at Order 0, inside
        ''' the TimbrarCFDIV2 wrapper.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public accesos As Global.Arrendamiento.TimbradorPruebas.accesos
        
        ''' <summary>
        ''' As in TimbrarCFDIRequest, the whole invoice is one escaped string. Only the wrapper name
        ''' TimbrarCFDIV2 tells the two requests apart.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public comprobante As String
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="TimbrarCFDIV2Response", WrapperNamespace:="http://wservicios/", IsWrapped:=true)>  _
    Partial Public Class TimbrarCFDIV2Response
        
        ''' <summary>
        ''' The V2 reply is read into the same acuseCFDI type, so codigoError, error and xmlTimbrado
        ''' are reached the same way for both operations.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public acuseCFDI As Global.Arrendamiento.TimbradorPruebas.acuseCFDI
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="TimbrarZip", WrapperNamespace:="http://wservicios/", IsWrapped:=true)>  _
    Partial Public Class TimbrarZipRequest
        
        ''' <summary>
        ''' The credentials again lead the body, ahead of the binary payload.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public accesos As Global.Arrendamiento.TimbradorPruebas.accesos
        
        ''' <summary>
        ''' DataType base64Binary makes the serializer write the byte array as base64 text and
        ''' decode it back on reading. A Nothing array writes no zip element at all.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary")>  _
        Public zip() As Byte
    End Class
    
    ''' <summary>
    ''' The first body member is the operation's return value; acuse comes back as the out
    ''' argument of the plain-argument TimbrarZip.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="TimbrarZipResponse", WrapperNamespace:="http://wservicios/", IsWrapped:=true)>  _
    Partial Public Class TimbrarZipResponse
        
        ''' <summary>
        ''' [return] escapes the keyword, so the element is named "return". It comes first, at Order
        ''' 0, and its base64 text is decoded into bytes.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary")>  _
        Public [return]() As Byte
        
        ''' <summary>
        ''' The acuse element follows the returned bytes, at Order 1, and is read into
        ''' acuseRecepcionZip.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public acuse As Global.Arrendamiento.TimbradorPruebas.acuseRecepcionZip
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="Cancelacion_1", WrapperNamespace:="http://wservicios/", IsWrapped:=true)>  _
    Partial Public Class Cancelacion_1Request
        
        ''' <summary>
        ''' rfcEmisor opens the Cancelacion_1 body. The seven members here run from Order 0 to 6,
        ''' and the serializer keeps that sequence.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public rfcEmisor As String
        
        ''' <summary>
        ''' fecha is a plain string, so the serializer applies no date format. Whatever text the
        ''' caller puts here is sent unchanged.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public fecha As String
        
        ''' <summary>
        ''' An array with XmlElement and no XmlArray wrapper is written as repeated sibling
        ''' elements. For example, {"A","B"} produces two folios elements, and an empty array
        ''' produces none.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute("folios", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public folios() As String
        
        ''' <summary>
        ''' publicKey is sent as base64 text of the given bytes, with no encoding of its own
        ''' applied.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary")>  _
        Public publicKey() As Byte
        
        ''' <summary>
        ''' privateKey is encoded like publicKey: the raw bytes become base64 text in a privateKey
        ''' element.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, DataType:="base64Binary")>  _
        Public privateKey() As Byte
        
        ''' <summary>
        ''' password is sent as an unqualified text element, separate from the password inside
        ''' accesos.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=5),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public password As String
        
        ''' <summary>
        ''' Unlike the stamping requests, accesos comes last here, at Order 6. Moving it would
        ''' change its position in the Cancelacion_1 body.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=6),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public accesos As Global.Arrendamiento.TimbradorPruebas.accesos
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="Cancelacion_1Response", WrapperNamespace:="http://wservicios/", IsWrapped:=true)>  _
    Partial Public Class Cancelacion_1Response
        
        ''' <summary>
        ''' The result is again an element named "return", read into wsCancelacionResponse.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As Global.Arrendamiento.TimbradorPruebas.wsCancelacionResponse
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="Cancelacion_2", WrapperNamespace:="http://wservicios/", IsWrapped:=true)>  _
    Partial Public Class Cancelacion_2Request
        
        ''' <summary>
        ''' Cancelacion_2 opens with the same rfcEmisor, fecha and folios sequence as Cancelacion_1.
        ''' It replaces the key bytes and password with signatureType.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public rfcEmisor As String
        
        ''' <summary>
        ''' As in Cancelacion_1, the date is free text that the caller must format.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=1),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public fecha As String
        
        ''' <summary>
        ''' The folios are written as repeated elements, one per array entry, with no wrapping
        ''' container.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=2),  _
         System.Xml.Serialization.XmlElementAttribute("folios", Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public folios() As String
        
        ''' <summary>
        ''' The element itself is unqualified, but its type is declared in the xmldsig namespace. A
        ''' Nothing value omits the element, and an instance with no members writes it empty.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=3),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public signatureType As Global.Arrendamiento.TimbradorPruebas.SignatureType
        
        ''' <summary>
        ''' The credentials close the Cancelacion_2 body at Order 4, just as they close
        ''' Cancelacion_1.
        ''' </summary>
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=4),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public accesos As Global.Arrendamiento.TimbradorPruebas.accesos
    End Class
    
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ComponentModel.EditorBrowsableAttribute(System.ComponentModel.EditorBrowsableState.Advanced),  _
     System.ServiceModel.MessageContractAttribute(WrapperName:="Cancelacion_2Response", WrapperNamespace:="http://wservicios/", IsWrapped:=true)>  _
    Partial Public Class Cancelacion_2Response
        
        <System.ServiceModel.MessageBodyMemberAttribute([Namespace]:="http://wservicios/", Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified)>  _
        Public [return] As Global.Arrendamiento.TimbradorPruebas.wsCancelacionResponse
    End Class
    
    ''' <summary>
    ''' Username and password sent with every call; same shape as TimbradorWS.accesos.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wservicios/")>  _
    Partial Public Class accesos
        
        ''' <summary>
        ''' The XmlSerializer requires Order on every element member once one member has it. Here
        ''' password is written before usuario.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property password() As String
        
        ''' <summary>
        ''' usuario comes second at Order 1. Both properties are unqualified elements of the accesos
        ''' type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property usuario() As String
    End Class
    
    ''' <summary>
    ''' Receipt of a stamped invoice; same shape as TimbradorWS.acuseCFDI.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wservicios/")>  _
    Partial Public Class acuseCFDI
        
        ''' <summary>
        ''' codigoError is the first element of the receipt, at Order 0, read as text. It is Nothing
        ''' when the element is absent.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=0)>  _
        Public Property codigoError() As String
        
        ''' <summary>
        ''' [error] escapes the keyword, so the element name is "error". It is read at Order 1.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=1)>  _
        Public Property [error]() As String
        
        ''' <summary>
        ''' The stamped CFDI comes back as one string. The serializer unescapes it, so the text is
        ''' the XML itself, ready to be written to a file or parsed.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Form:=System.Xml.Schema.XmlSchemaForm.Unqualified, Order:=2)>  _
        Public Property xmlTimbrado() As String
    End Class
    
    ''' <summary>
    ''' One folio of a cancellation result. The program reads none of its members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wservicios/")>  _
    Partial Public Class folio
    End Class
    
    ''' <summary>
    ''' Receipt of TimbrarZip. The program reads none of its members.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://wservicios/")>  _
    Partial Public Class acuseRecepcionZip
    End Class
    
    ''' <summary>
    ''' XML signature (xmldsig) passed to Cancelacion_2. The program never builds one.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.9037.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.w3.org/2000/09/xmldsig#")>  _
    Partial Public Class SignatureType
    End Class
End Namespace
