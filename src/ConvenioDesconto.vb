''' <summary>
''' Plain row with no primary key attribute, holding four integer columns and two Decimal amounts.
''' </summary>
Public Class ConvenioDesconto
    Public Property Convenio As Integer
    Public Property Tipo As Integer
    Public Property Grupo As Integer
    Public Property Produto As Integer
    Public Property Desconto As Decimal
    Public Property ValorProduto As Decimal
End Class
