Option Strict Off
Option Explicit On

Imports System.Web.Services.Protocols

Namespace MGNFCeAutorizacao4

    ''' <summary>
    ''' SOAP 1.2 client for sending an NFC-e batch (enviNFe) for authorisation; the caller builds the
    ''' request body and reads the reply (retEnviNFe) itself. The address is the application setting.
    ''' </summary>
    <System.Web.Services.WebServiceBindingAttribute(Name:="NFeAutorizacao4Soap12", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeAutorizacao4")>
    Public Class NFeAutorizacao4
        Inherits SoapHttpClientProtocol

        Public Sub New()
            Me.SoapVersion = SoapProtocolVersion.Soap12
            Me.Url = Global.CaldaRio.My.MySettings.Default.CaldaRio_MGNFCeAutorizacao4_NFeAutorizacao4
        End Sub

        <SoapDocumentMethod("http://www.portalfiscal.inf.br/nfe/wsdl/NFeAutorizacao4/nfeAutorizacaoLote", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Bare)>
        Public Function nfeAutorizacaoLote(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeAutorizacao4")> ByVal nfeDadosMsg As System.Xml.XmlNode) As <System.Xml.Serialization.XmlElementAttribute("nfeResultMsg", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeAutorizacao4")> System.Xml.XmlNode
            Return CType(Me.Invoke("nfeAutorizacaoLote", New Object() {nfeDadosMsg})(0), System.Xml.XmlNode)
        End Function
    End Class

End Namespace
