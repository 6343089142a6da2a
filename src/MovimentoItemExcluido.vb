' Maps a SQLite-net row describing a removed movement item, keyed by its own Guid Controle and
' pointing back through ControleOrigem, with an indexed DataAlt.
Imports SQLite

Public Class MovimentoItemExcluido
    <PrimaryKey>
    Public Property Controle As Guid
    ''' <summary>
    ''' Values longer than 10 characters are not rejected by SQLite; the length only appears in the
    ''' schema.
    ''' </summary>
    <MaxLength(10)>
    Public Property TipoExclusao As String

    Public Property Filial As Int16
    Public Property Data As DateTime
    Public Property Terminal As Integer
    ''' <summary>
    ''' Produto is a Double, so integer codes above 2^53 cannot all be held exactly.
    ''' </summary>
    Public Property Produto As Double
    <MaxLength(200)>
    Public Property Descricao As String
    Public Property Quantidade As Decimal
    <MaxLength(6)>
    Public Property UN As String
    Public Property ValorUnitario As Decimal
    Public Property TotalItem As Decimal
    ''' <summary>
    ''' No index here, so lookups by ControleOrigem scan the table.
    ''' </summary>
    Public Property ControleOrigem As Guid
    Public Property TerminalSequencia As Integer
    Public Property Status As Byte
    <Indexed>
    Public Property DataAlt As DateTime
    Public Property OperadorAlt As Integer
End Class
