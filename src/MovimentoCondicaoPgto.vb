' Maps a payment-condition row to a SQLite-net table; ItemControle is a plain, non-unique index,
' so many rows may share one ItemControle and still be found quickly.
Imports SQLite

Public Class MovimentoCondicaoPgto
    <PrimaryKey>
    Public Property Controle As Guid
    <Indexed>
    Public Property ItemControle As Guid
    ''' <summary>
    ''' CondicaoPgto is an Integer code, unlike the Guid columns used for links.
    ''' </summary>
    Public Property CondicaoPgto As Integer
    Public Property Valor As Decimal
    Public Property ValorDesconto As Decimal
    Public Property ValorAcrescimo As Decimal
    Public Property Troco As Decimal
    Public Property DataVcto As DateTime
    <MaxLength(50)>
    Public Property ObsLivre As String
    ''' <summary>
    ''' Indexed so rows can be selected by change time.
    ''' </summary>
    <Indexed>
    Public Property DataAlt As DateTime
    Public Property OperadorAlt As Integer

End Class
