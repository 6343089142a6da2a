''' <summary>
''' SQLite row with an id assigned on insert via AutoIncrement; Produto is a plain, unindexed Long.
''' </summary>
Public Class SacolaEconomica

    <SQLite.PrimaryKey(), SQLite.AutoIncrement()>
    Public Property id As Integer

    <SQLite.MaxLength(50)>
    Public Property Descricao As String

    Public Property Produto As Long

    <SQLite.MaxLength(10)>
    Public Property Unidade As String

    Public Property Quantidade As Decimal

    Public Property Preco As Decimal

End Class
