' A plain record whose public read-write properties sqlite-net maps one-to-one onto columns of a
' SQLite table. It has no methods: the attributes set the table's key, its index and its declared
' column sizes. Reading and writing rows is left to the code that holds a SQLite connection.
Imports SQLite

''' <summary>
''' With no Table attribute, sqlite-net names the table after the class, and each column after its
''' property.
''' </summary>
Public Class Produto
    ''' <summary>
    ''' The key is not marked AutoIncrement, so callers must assign a unique Codigo before
    ''' inserting. A repeated value breaks the key constraint and makes Insert fail.
    ''' </summary>
    <PrimaryKey> Public Property Codigo As Integer
    ''' <summary>
    ''' Indexed creates a secondary index so lookups and sorting by Nome avoid a full scan.
    ''' MaxLength only shapes the declared column type, because SQLite does not enforce declared
    ''' lengths.
    ''' </summary>
    <Indexed, MaxLength(120)> Public Property Nome As String
    <MaxLength(6)> Public Property Unidade As String
    ''' <summary>
    ''' Byte properties are stored as SQLite integers but read back into Byte, so only 0 to 255
    ''' round-trip.
    ''' </summary>
    Public Property CombustivelLubrificante As Byte
    Public Property Vasilhame As Byte
    Public Property ValorAdicional As Decimal
    Public Property NaoPermitirDesconto As Byte
    Public Property Inativo As Byte
    ''' <summary>
    ''' The one-character limit is declarative only; nothing here rejects longer text.
    ''' </summary>
    <MaxLength(1)> Public Property BalancaTipo As String
    Public Property Categoria As Byte
    Public Property CustoReposicao As Decimal
    Public Property CustoCompraInformado As Decimal
    Public Property CustoCompra As Decimal
    Public Property CustoMedio As Decimal
    Public Property ImportadoFederal As Decimal
    Public Property NacionalFederal As Decimal
    Public Property Estadual As Decimal
    Public Property Municipal As Decimal
    <MaxLength(50)> Public Property ChaveIBPT As String
    <MaxLength(12)> Public Property NCM As String
    Public Property OrigemICMS As Byte
    Public Property CodigoAliquota As Integer
    <MaxLength(5)> Public Property SituacaoTributaria As String
    <MaxLength(5)> Public Property SituacaoTributariaSIMPLES As String
    <MaxLength(1)> Public Property Tributario As String
    Public Property AliqVendaIntegral As Decimal
    Public Property AliqVenda As Decimal
    Public Property IndiceReducao As Decimal
    Public Property ClassificacaoPIS As Short
    Public Property ClassificacaoCofins As Short
    Public Property PIS As Decimal
    Public Property Cofins As Decimal
    Public Property PisValorUnidade As Decimal
    Public Property CofinsValorUnidade As Decimal
    Public Property QtdePorUnidade As Decimal
    Public Property PercFundoPobreza As Decimal
    Public Property PercICMSNCMUF As Decimal
    Public Property PercICMSInternoUFREGIAO As Decimal
    Public Property PercICMSefet As Decimal
    Public Property PercRedICMSefet As Decimal
    <MaxLength(9)> Public Property CodigoCest As String
    <MaxLength(6)> Public Property UnidadeTrib As String
    Public Property FatorConversaoTrib As Decimal
    <MaxLength(100)> Public Property GrupoNome As String
    Public Property TipoProduto As Integer
    Public Property Grupo As Integer
    <MaxLength(200)> Public Property Referencia As String
    Public Property Fornecedor As Integer
    Public Property ToleranciaInf As Decimal
    Public Property ToleranciaSup As Decimal
    Public Property CalculaPIS As Byte
    Public Property CalculaCofins As Byte
    Public Property GrupoPreco As Integer
    Public Property VendaComBarra As Byte
    Public Property Ipi As Decimal
    Public Property IpiUnidade As Decimal
    Public Property EXPrecoVenda As Decimal
    Public Property PesoBruto As Decimal
    Public Property TabelaANPCodigoCombustivelAnp As Decimal
    Public Property TabelaANPCodigoANP As Decimal
    Public Property TabelaANPDescricao As String
    Public Property QtdMinVenda As Decimal
    Public Property QtdMaxVenda As Decimal
    Public Property PlataformaMinVenda As Byte
    Public Property PlataformaMaxVenda As Byte
    Public Property BalancaTara_Tara As Integer
    Public Property pFundoReserva As Decimal
    Public Property Texto As Integer
    Public Property CreditoST As Decimal
    Public Property QtdMultiploVenda As Decimal
    Public Property PlataformaQtdMultiplo As Byte
    Public Property ReceitaAgronomica As Short
    ''' <summary>
    ''' Like TabelaANPDescricao, this string has no MaxLength, so its declared column size falls
    ''' back to the library's default.
    ''' </summary>
    Public Property CST06Tributado As String
End Class
