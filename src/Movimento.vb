' Describes one row of a SQLite table through attributes that the SQLite library reads: a Guid
' primary key, several indexed columns and length limits on some text columns. The class holds no
' logic, since every member is a read-write auto property, so values come only from callers or
' from rows the library loads.
Imports SQLite

Public Class Movimento

    ''' <summary>
    ''' As the primary key, each row needs a distinct Controle, and the caller must set it before
    ''' inserting because the class never assigns one.
    ''' </summary>
    <PrimaryKey()>
    Public Property Controle As Guid

    ''' <summary>
    ''' Filial, ECFStatus, Data and DataAlt are indexed, so queries that filter on them can avoid
    ''' scanning the whole table.
    ''' </summary>
    <Indexed()>
    Public Property Filial As Short

    <Indexed()>
    Public Property ECFStatus As Byte

    Public Property Nota As Integer

    ''' <summary>
    ''' MaxLength only shapes the declared column type, because SQLite does not enforce declared
    ''' text lengths.
    ''' </summary>
    <MaxLength(4)>
    Public Property Especie As String

    <MaxLength(3)>
    Public Property Serie As String

    Public Property Forcli As Integer

    <Indexed()>
    Public Property Data As Date

    Public Property DataPedido As Date

    Public Property Hora As Date

    Public Property Convenio As Short

    Public Property ValorNota As Decimal

    Public Property ValorProdutos As Decimal

    Public Property ValorServicos As Decimal

    <MaxLength(10)>
    Public Property Natureza As String

    Public Property Representante As Short

    Public Property TipoFrete As Byte

    Public Property PercAcrescimo As Decimal

    Public Property ValorAcrescimo As Decimal

    Public Property PercDesconto As Decimal

    Public Property ValorDesconto As Decimal

    Public Property Terminal As Integer

    Public Property TerminalSequencia As Integer

    <MaxLength(18)>
    Public Property DocumentoECF As String

    Public Property Operador As Integer

    Public Property LiberadoEst As Byte

    Public Property Autorizado As Integer

    Public Property BaseIcms As Decimal

    Public Property ValorIcms As Decimal

    Public Property TotalCofins As Decimal

    Public Property TotalPIS As Decimal

    Public Property TotalvFCP As Decimal

    Public Property DataHoraEmissao As Date

    Public Property DataHoraEstoque As Date

    Public Property ValorOutros As Decimal

    Public Property CresceVendas As Byte

    Public Property DocumentoDesconto As String

    Public Property Transportadora As Short

    Public Property PostoPlaca As String

    Public Property PostoKm As String

    Public Property PostoFrota As String

    Public Property PostoMotorista As String

    Public Property IndicadorPresenca As Integer

    Public Property vNFTot As Decimal

    <Indexed()>
    Public Property DataAlt As Date

    Public Property OperadorAlt As Integer

End Class
