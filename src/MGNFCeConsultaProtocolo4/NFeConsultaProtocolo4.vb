Option Strict Off
Option Explicit On

Imports System.Web.Services.Protocols

Namespace MGNFCeConsultaProtocolo4

    ''' <summary>
    ''' SOAP 1.2 client for looking a note up by its access key (consSitNFe → retConsSitNFe). The
    ''' address is the application setting.
    ''' </summary>
    <System.Web.Services.WebServiceBindingAttribute(Name:="NFeConsultaProtocolo4Soap12", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeConsultaProtocolo4")>
    Public Class NFeConsultaProtocolo4
        Inherits SoapHttpClientProtocol

        ''' <summary>
        ''' SOAP 1.2 matches the Soap12 binding named on the class. The Url is read from the
        ''' application settings once, here, so an instance can be sent to another address by
        ''' setting Url after it is built.
        ''' </summary>
        Public Sub New()
            Me.SoapVersion = SoapProtocolVersion.Soap12
            Me.Url = Global.CaldaRio.My.MySettings.Default.CaldaRio_MGNFCeConsultaProtocolo4_NFeConsultaProtocolo4
        End Sub

        ''' <summary>
        ''' Literal and Bare mean the XmlNode passed in becomes the SOAP body's content as it is,
        ''' with no wrapper element; the first string is the SOAPAction sent with each request.
        ''' </summary>
        <SoapDocumentMethod("http://www.portalfiscal.inf.br/nfe/wsdl/NFeConsultaProtocolo4/nfeConsultaNF", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Bare)>
        Public Function nfeConsultaNF(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeConsultaProtocolo4")> ByVal nfeDadosMsg As System.Xml.XmlNode) As <System.Xml.Serialization.XmlElementAttribute("nfeResultMsg", [Namespace]:="http://www.portalfiscal.inf.br/nfe/wsdl/NFeConsultaProtocolo4")> System.Xml.XmlNode
            ' Invoke returns the reply's out values as an array; element 0 is the nfeResultMsg
            ' node.
            Return CType(Me.Invoke("nfeConsultaNF", New Object() {nfeDadosMsg})(0), System.Xml.XmlNode)
        End Function
    End Class

End Namespace
