' Defines one item row of a movimento as a SQLite table, with its attributes giving the schema: a
' Guid primary key, indexes on three columns and declared sizes for the text columns, while all
' quantity, value and tax figures are plain fields with no logic of their own.
Imports SQLite
Public Class MovimentoItem
    ''' <summary>
    ''' No AutoIncrement attribute is applied, so each row's Guid must be assigned before insert.
    ''' </summary>
    <PrimaryKey()>
    Public Property Controle As Guid
    ''' <summary>
    ''' Indexed so rows can be looked up by ItemControle without a table scan.
    ''' </summary>
    <Indexed()>
    Public Property ItemControle As Guid
    Public Property Item As Short
    ''' <summary>
    ''' Produto is indexed, but it is stored as a floating value, so equality lookups match only on
    ''' the exact stored number.
    ''' </summary>
    <Indexed()>
    Public Property Produto As Double
    Public Property Tipo As Byte
    ''' <summary>
    ''' MaxLength only sets the declared column size, and SQLite does not enforce it, so longer text
    ''' is stored as is.
    ''' </summary>
    <MaxLength(200)>
    Public Property Descricao As String
    Public Property Quantidade As Decimal
    Public Property QuantidadeUn As Decimal
    Public Property QuantidadeCaixa As Decimal
    Public Property ValorUnitario As Decimal
    Public Property ValorUnitarioAux As Decimal
    Public Property ValorUnitarioInformado As Decimal
    Public Property TotalItem As Decimal
    Public Property ValorCustoRepos As Decimal
    Public Property ValorCustoCompra As Decimal
    Public Property ValorCustoMedio As Decimal
    Public Property ValorCustoCompraInfo As Decimal
    Public Property PrecoVenda As Decimal
    Public Property ValorDesconto As Decimal
    Public Property PercDesconto As Double
    Public Property ValorDescontoRateio As Decimal
    Public Property ValorAcrescimoRateio As Decimal
    Public Property AliqIcm As Double
    Public Property BaseIcm As Decimal
    Public Property ValorIcm As Decimal
    Public Property DifIcm As Decimal
    <MaxLength(6)>
    Public Property UN As String
    <MaxLength(12)>
    Public Property NCM As String
    Public Property CodAliq As Byte
    Public Property AliqIcmRed As Double
    Public Property NaoPermitirDesconto As Byte
    Public Property TributacaoICMS As Short
    <MaxLength(50)>
    Public Property RefProduto As String
    <MaxLength(5)>
    Public Property NaturezaItem As String
    Public Property PercPIS As Decimal
    Public Property ValorPIS As Decimal
    Public Property PercCOFINS As Decimal
    Public Property ValorCOFINS As Decimal
    Public Property CSTpis As Byte
    Public Property CSTcofins As Byte
    Public Property ECFStatusItem As Integer
    Public Property BasePIS As Decimal
    Public Property BaseCOFINS As Decimal
    Public Property vBCFCP As Decimal
    Public Property pFCP As Decimal
    Public Property vFCP As Decimal
    Public Property pRedBCEfet As Decimal
    Public Property vBCEfet As Decimal
    Public Property pICMSEfet As Decimal
    Public Property vICMSEfet As Decimal
    <MaxLength(20)>
    Public Property BarraItem As String
    Public Property Loteamento As Double
    Public Property ValorAdicional As Decimal
    Public Property AliqIssqn As Double
    Public Property ValorOutrosItem As Decimal
    Public Property ValorIssqn As Decimal
    Public Property ValorFundoReserva As Decimal
    ''' <summary>
    ''' 36 is the length of a Guid in hyphenated text (32 hex digits plus 4 hyphens), but the value
    ''' is kept as a String.
    ''' </summary>
    <MaxLength(36)>
    Public Property ControleOrigemItem As String
    <Indexed()>
    Public Property DataAlt As Date
    Public Property OperadorAlt As Integer
    Public Property ValorCreditoST As Decimal
    Public Property vItem As Decimal


End Class
