'TIPO FINANCIAMENTO
Public Class CondicoesPgto
    ''' <summary>
    ''' Codigo is the table's primary key, so each row needs a distinct value; sqlite-net maps each
    ''' public property below to a column of the same name.
    ''' </summary>
    <SQLite.PrimaryKey>
    Public Property Codigo As Integer
    ''' <summary>
    ''' Declares the Nome column with a length of 120.
    ''' </summary>
    <SQLite.MaxLength(120)>
    Public Property Nome As String
    'COMPATIVEL COM O ECF
    Public Property IndiceFormaPgto As Byte
    ''' <summary>
    ''' Byte columns such as this one hold values from 0 to 255.
    ''' </summary>
    Public Property ExibirNoPDV As Byte
    Public Property Parcelas As Byte
    ''' <summary>
    ''' The ten day fields Dias1 to Dias10 are Int16, so each holds values from -32768 to 32767.
    ''' </summary>
    Public Property Dias1 As Int16
    Public Property Dias2 As Int16
    Public Property Dias3 As Int16
    Public Property Dias4 As Int16
    Public Property Dias5 As Int16
    Public Property Dias6 As Int16
    Public Property Dias7 As Int16
    Public Property Dias8 As Int16
    Public Property Dias9 As Int16
    Public Property Dias10 As Int16
    Public Property TipoContas As Int16
    Public Property TipoContasJuroFin As Int16
    Public Property NaoImpJuroFinECF As Byte
    Public Property ImpComprovAprazo As Byte
    Public Property ImpComprovAprazoComProdutos As Byte
    Public Property ImpCarne As Byte
    Public Property CDCI As Byte
    Public Property IndiceNFe As Byte
    Public Property JuroPrecoVenda As Decimal
    Public Property TipoCartao As Byte
    <SQLite.MaxLength(50)>
    Public Property TipoContasNome As String
    Public Property TipoContasAcao As Int32
    Public Property TipoContasGrupo As Byte
    ''' <summary>
    ''' The shortcut key column is declared with a length of 1, so it holds a single character.
    ''' </summary>
    <SQLite.MaxLength(1)>
    Public Property PDVTeclaAtalho As String
    Public Property ValorAdicionalParcela As Decimal
    Public Property ImprimeBoleto As Byte
    Public Property PDVOrdem As Int32
    ''' <summary>
    ''' The Pix string columns carry no MaxLength attribute, so no length is declared for them.
    ''' </summary>
    Public Property PixCertificadoBase64 As String
    Public Property PixCertificadoSenha As String
    Public Property PixClientID As String
    Public Property PixClientSecret As String
    Public Property PixChavePix As String
    Public Property PixBanco As String
    Public Property TipoFinanciamento As Byte
    Public Property Indice As Decimal
    Public Property TipoJuroFinanceiro As Byte
    Public Property ValorMinParcelamento As Decimal
    Public Property TipoValorMinimo As Int32
End Class
