' Maps a SQLite row that pairs a Comanda number with a Produto, its unit value and its quantity.
Imports SQLite

Public Class TempComandaBrinde

#Region "PROPRIEDADES"
    ''' <summary>
    ''' The database fills this in on insert.
    ''' </summary>
    <PrimaryKeyAttribute()> _
    <AutoIncrementAttribute()> _
    Public Property AutoNumero As Integer
    Public Property Comanda As Integer
    Public Property Produto As Integer
    Public Property ValorUnitario As Decimal
    Public Property Quantidade As Decimal
#End Region

#Region "INICIALIZABLES"

    Public Sub New()

    End Sub
#End Region

End Class
