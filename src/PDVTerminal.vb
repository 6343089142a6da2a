''' <summary>
''' Baseado no Terminal do PAF-NFCe
''' </summary>
Public Class PDVTerminal

    ''' <summary>
    ''' SQLite assigns id on insert because of AutoIncrement, so a new terminal should leave it at
    ''' 0. It is only the row key; the terminal's own number is held in Codigo, and nothing in this
    ''' class makes Codigo unique.
    ''' </summary>
    <SQLite.PrimaryKey, SQLite.AutoIncrement>
    Public Property id As Integer

    ''' <summary>
    ''' Código do Terminal
    ''' </summary>
    Public Property Codigo As Integer

    ''' <summary>
    ''' Filial que o terminal pertence
    ''' </summary>
    Public Property Filial As Integer

    ''' <summary>
    ''' Descrição/Nome do Terminal
    ''' </summary>
    <SQLite.Indexed, SQLite.MaxLength(30)>
    Public Property Nome As String

    ''' <summary>
    ''' Protocolo descriptografado para registro.
    ''' </summary>
    Public Property Protocolo As Integer

    ''' <summary>
    ''' The SQLite MaxLength attribute only sets the declared column length. SQLite does not enforce
    ''' declared lengths, so a longer path is stored as-is unless the caller cuts it first.
    ''' </summary>
    <SQLite.MaxLength(500)>
    Public Property LogoPrincipal As String

    <SQLite.MaxLength(50)>
    Public Property Tema As String

    <SQLite.MaxLength(500)>
    Public Property PastaImagensPDVFechado As String

    ''' <summary>
    ''' This is the main serial port name, kept as text. The pinpad, barcode reader, scales and pole
    ''' each have their own port property further down, so every device can be set to a different
    ''' port.
    ''' </summary>
    <SQLite.MaxLength(10)>
    Public Property PortaSerial As String

    Public Property ListaPreco As Integer

    Public Property ImprimirCarne As Short

    <SQLite.MaxLength(100)>
    Public Property LayoutCarne As String

    <SQLite.MaxLength(100)>
    Public Property ImpressoraNaoFiscal As String
    ''' <summary>
    ''' Each TEF provider has an enable value and a Vias copy count. Both are Short, so a row that
    ''' never set them reads back as 0.
    ''' </summary>
    Public Property TEFBanrisul As Short
    Public Property TEFBanrisulVias As Short
    Public Property TEFSicredi As Short
    Public Property TEFSicrediVias As Short
    Public Property TefDiscado As Short
    Public Property TEFDiscadoVias As Short
    Public Property TEFDedicado As Short
    ''' <summary>
    ''' The dedicated TEF link is spread over several properties: this address, the company code and
    ''' terminal identification below, and the port in TEFDedicadoPorta near the end of the class.
    ''' </summary>
    <SQLite.MaxLength(100)>
    Public Property TEFDedicadoIP As String
    <SQLite.MaxLength(50)>
    Public Property TEFDedicadoCodigoEmpresa As String
    <SQLite.MaxLength(50)>
    Public Property TEFDedicadoIdentificacaoTerminal As String
    Public Property MontagemDescricaoProduto As Short
    Public Property Arredondamento As Short
    Public Property ImprimirComprovantePgto As Short
    Public Property ViasComprovantePgto As Short
    <SQLite.MaxLength(5)>
    Public Property SerieCRP As String
    Public Property UsarPinpad As Short

    ''' <summary>
    ''' The pinpad, barcode reader and scale each carry the same five serial settings: speed as
    ''' Integer, and parity, data bits, stop bits and flow control as Short codes. Editing one
    ''' device's group does not affect another device's group.
    ''' </summary>
    <SQLite.MaxLength(50)>
    Public Property PinpadModelo As String
    <SQLite.MaxLength(10)>
    Public Property PortaSerialPinpad As String
    Public Property PortaSerialPinpadVelocidade As Integer
    Public Property PortaSerialPinpadParidade As Short
    Public Property PortaSerialPinpadBitsDados As Short
    Public Property PortaSerialPinpadBitsParada As Short
    Public Property PortaSerialPinpadControleFluxo As Short

    Public Property UsarLeitorBarrasSerial As Short

    <SQLite.MaxLength(10)>
    Public Property PortaSerialLeitor As String
    Public Property PortaSerialLeitorVelocidade As Integer
    Public Property PortaSerialLeitorParidade As Short
    Public Property PortaSerialLeitorBitsDados As Short
    Public Property PortaSerialLeitorBitsParada As Short
    Public Property PortaSerialLeitorControleFluxo As Short

    Public Property DigitosProdutoBalanca As Short

    ''' <summary>
    ''' The self-checkout scale has its own parallel set of properties further down, each with the
    ''' SelfCheckout suffix. Changing these checkout scale values leaves that set unchanged.
    ''' </summary>
    Public Property UsarBalancaPDV As Short
    <SQLite.MaxLength(50)>
    Public Property BalancaModelo As String
    <SQLite.MaxLength(10)>
    Public Property PortaSerialBalanca As String
    Public Property PortaSerialBalancaVelocidade As Integer
    Public Property PortaSerialBalancaParidade As Short
    Public Property PortaSerialBalancaBitsDados As Short
    Public Property PortaSerialBalancaBitsParada As Short
    Public Property PortaSerialBalancaControleFluxo As Short
    Public Property UsarGaveta As Short
    Public Property AbrirGavetaFinalVenda As Short
    Public Property GavetaNaoAcoplada As Short
    Public Property ImprimirCodigoOperadorCupom As Short
    Public Property ImprimirNomeOperadorCupom As Short
    Public Property ImprimirMensagem As Short
    <SQLite.MaxLength(500)>
    Public Property MensagemCupom As String
    Public Property ResolucaoTela As Integer
    Public Property AjustarResolucaoTela As Short
    Public Property Alterado As Short 'Usado para identificar se algum dado foi incluido ou alterado
    Public Property AvancoPapel As Integer
    <SQLite.MaxLength(50)>
    Public Property TecladoModelo As String
    Public Property BalancaDivisao As Integer
    Public Property BaseGravacao As Integer
    Public Property ViasComprovanteCompra As Short
    Public Property AtivarGuilhotina As Short
    Public Property NFCeNota As Integer
    <SQLite.MaxLength(5)>
    Public Property NFCeSerie As String
    Public Property NFCeEstado As Integer
    ''' <summary>
    ''' A Date property that was never assigned holds Date.MinValue. That value is stored and read
    ''' back like any other date.
    ''' </summary>
    Public Property NFCeDataEstado As Date
    Public Property NFCeAmbiente As Short
    <SQLite.MaxLength(10)>
    Public Property NFCeVersao As String
    <SQLite.MaxLength(100)>
    Public Property host As String
    Public Property hostUltimoAcesso As Date
    ''' <summary>
    ''' This string has no MaxLength attribute, so its column gets no declared length. The same
    ''' holds for the pole, TEF and self-checkout logo strings at the end.
    ''' </summary>
    Public Property ComprovanteCompraTexto As String
    Public Property PDA As Short
    Public Property Inativo As Short
    <SQLite.MaxLength(20)>
    Public Property Agrupador As String
    Public Property AvancoPapelNaoFiscal As Integer
    <SQLite.MaxLength(10)>
    Public Property ConexaoPadrao As String
    Public Property TipoImpressaoNFCe As Short
    ''' <summary>
    ''' The two offline dates are separate columns, and nothing in this class keeps them in any
    ''' order relative to each other.
    ''' </summary>
    Public Property OFFLineDataCarga As Date
    Public Property OFFLineDataUltimaSincronizacao As Date
    Public Property TerminalSequencia As Integer
    <SQLite.MaxLength(50)>
    Public Property ChaveRegistro As String
    Public Property InverterLadoItens As Short
    Public Property SelfCheckout As Short
    Public Property UsarBalancaPDVSelfCheckout As Short
    <SQLite.MaxLength(50)>
    Public Property BalancaModeloSelfCheckout As String
    <SQLite.MaxLength(10)>
    Public Property PortaSerialBalancaSelfCheckout As String
    Public Property PortaSerialBalancaVelocidadeSelfCheckout As Integer
    Public Property PortaSerialBalancaParidadeSelfCheckout As Short
    Public Property PortaSerialBalancaBitsDadosSelfCheckout As Short
    Public Property PortaSerialBalancaBitsParadaSelfCheckout As Short
    Public Property PortaSerialBalancaControleFluxoSelfCheckout As Short
    Public Property DigitosProdutoBalancaSelfCheckout As Short
    Public Property BalancaDivisaoSelfCheckout As Integer
    ''' <summary>
    ''' UsarPosteIdentificacao is an Integer, unlike the other Usar properties, which are Short.
    ''' Code that copies values between them needs a conversion.
    ''' </summary>
    Public Property UsarPosteIdentificacao As Integer
    Public Property PortaSerialPoste As String
    Public Property TEFCNPJAutomacao As String
    ''' <summary>
    ''' TEFDedicadoPorta is a numeric port, unlike the serial ports above, which are held as text
    ''' names.
    ''' </summary>
    Public Property TEFDedicadoPorta As Integer
    Public Property TEFAdmUsuario As String
    Public Property TEFAdmSenha As String
    Public Property SelfCheckoutLogoIniciarVendas As String
    Public Property PermiteFinalizarVendaPosteriormente As Short
    Public Property TipoImpressaoBoleto As Short
    '0=Apenas documento registrado no banco 
    '1=Vendedor quem registra o documento.
End Class
