' A sqlite-net mapped record keyed by the Guid in Controle, made only of auto-properties with no
' validation or defaults of its own; sqlite-net builds the table's columns from these property
' types and attributes.
Imports SQLite

Public Class TEFTransacao
    <PrimaryKey()>
    Public Property Controle As Guid
    Public Property ControleOrigem As Guid
    ''' <summary>
    ''' MaxLength sets the declared column length in the sqlite-net schema, but SQLite itself does
    ''' not reject longer strings, so the database does not enforce these limits.
    ''' </summary>
    <MaxLength(10)>
    Public Property CodigoBandeira As String
    <MaxLength(50)>
    Public Property NomeBandeira As String
    Public Property DataHoraTransacao As Date
    ''' <summary>
    ''' Date is a non-nullable value type, so a row whose cancellation time is never assigned stores
    ''' Date's default, 01/01/0001, rather than a null.
    ''' </summary>
    Public Property DataHoraCancelamento As Date
    <MaxLength(10)>
    Public Property CodigoModalidade As String
    <MaxLength(50)>
    Public Property NomeModalidade As String
    Public Property Valor As Decimal
    Public Property NSU As Double
    Public Property NSUCancelamento As Double
    <MaxLength(20)>
    Public Property NSUAutorizador As String
    <MaxLength(20)>
    Public Property NSUAutorizadorCancelamento As String
    <MaxLength(10)>
    Public Property CodigoAutorizadora As String
    <MaxLength(50)>
    Public Property NomeInstituicao As String
    <MaxLength(10)>
    Public Property NumeroParcelas As String
    <MaxLength(20)>
    Public Property DataPreDatado As String
    <MaxLength(5)>
    Public Property PrimeiraParcelaAVisa As String
    <MaxLength(10)>
    Public Property IntervaloDias As String
    <MaxLength(5)>
    Public Property MesFechadoParcela As String
    Public Property Alterado As Byte
    Public Property Confirmar As Byte
    Public Property StatusSincronizacao As Byte
    Public Property Filial As Integer
    Public Property Terminal As Integer
    ''' <summary>
    ''' CNPJCredenciadoraNFCe is the only indexed column here besides the primary key; string
    ''' members without MaxLength, like this one, get no declared length.
    ''' </summary>
    <Indexed()>
    Public Property CNPJCredenciadoraNFCe As String
    Public Property BandeiraNFCe As String
    Public Property NumeroAutorizacaoNFCe As String
    Public Property NumeroControle As String
    Public Property NumeroControleCancelamento As String
    Public Property NumeroLogico As String
    Public Property PrimeiraVia As String
    Public Property SegundaVia As String
    Public Property CancelamentoPrimeiraVia As String
    Public Property CancelamentoSegundaVia As String
    Public Property ControleTitulo As Double
    Public Property Origem As Byte
    Public Property ValorPixTroco As Decimal
    Public Property Bin As String
    Public Property Ultimos4Digitos As String
    Public Property DataAlt As Date
    Public Property OperadorAlt As Integer
    Public Property DataTransmissao As Date
    Public Property id As Double
End Class
