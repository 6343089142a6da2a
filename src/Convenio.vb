''' <summary>
''' Table row keyed by Codigo, holding a 120-length Nome plus Decimal and Byte settings.
''' </summary>
Public Class Convenio
    <SQLite.PrimaryKey>
    Public Property Codigo As Integer
    <SQLite.MaxLength(120)>
    Public Property Nome As String
    Public Property PercDesconto As Decimal
    Public Property ComprovanteComProdutos As Byte
End Class
