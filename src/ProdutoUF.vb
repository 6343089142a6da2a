''' <summary>
''' SQLite row keyed by Controle; the non-unique index on Produto speeds lookups of every row
''' sharing a Produto value.
''' </summary>
Public Class ProdutoUF

    <SQLite.PrimaryKey()>
    Public Property Controle As Int64

    <SQLite.Indexed()>
    Public Property Produto As Int64

    <SQLite.MaxLength(3)>
    Public Property UF As String

    <SQLite.MaxLength(10)>
    Public Property CodigoBeneficioFiscal As String

    <SQLite.MaxLength(5)>
    Public Property CSTBenef As String
End Class
