' SQLite-net row entity whose key is generated by the database on insert and whose CodigoLista
' column is indexed for lookups.
Imports SQLite

Public Class ListaPesquisaItem

    <PrimaryKey, AutoIncrement()>
    Public Property Controle As Integer

    <Indexed()>
    Public Property CodigoLista As Integer

    <MaxLength(250)>
    Public Property Campo As String

    <MaxLength(20)>
    Public Property Descricao As String
    Public Property Numero As Byte
    Public Property Decimais As Byte
    Public Property Tamanho As Integer
    Public Property Ordem As Integer

End Class
