' Maps a SQLite row for one item line: Guid identifiers plus quantities, prices, discount and
' totals, all supplied by the caller.
Imports SQLite

Public Class TempDescontoCompumate

#Region "INICIALIZABLES"

    Public Sub New()

    End Sub
#End Region

#Region "PROPRIEDADES"
    ''' <summary>
    ''' No property is marked as the primary key, so the table itself rejects no duplicate Controle
    ''' or ItemControle pairs.
    ''' </summary>
    Public Property Controle As Guid
    Public Property ItemControle As Guid
    Public Property Item As Integer
    Public Property Produto As Decimal
    <MaxLengthAttribute(200)> _
    Public Property Descricao As String
    Public Property Quantidade As Decimal
    Public Property QuantidadeCaixa As Decimal
    Public Property ValorUnitario As Decimal
    Public Property ValorDesconto As Decimal
    Public Property TotalItem As Decimal
    Public Property ValorAdicional As Decimal
    <MaxLengthAttribute(20)> _
    Public Property BarraItem As String
    Public Property QuantidadeNoMovimento As Decimal
    Public Property PrecoVenda As Decimal
#End Region

End Class
