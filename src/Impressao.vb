' A sqlite-net record keyed by Controle's Guid, holding only auto-properties.
Imports SQLite

Public Class Impressao
    <PrimaryKey()>
    Public Property Controle As Guid
    ''' <summary>
    ''' ControleNota and Sequencia each get their own single-column index, not one composite index.
    ''' </summary>
    <Indexed()>
    Public Property ControleNota As Guid
    <Indexed()>
    Public Property Sequencia As Integer
    <MaxLength(50)>
    Public Property ConteudoTipo As String
    Public Property Conteudo As String
    Public Property StatusSincronizacao As Byte
    <Indexed()>
    Public Property DataAlt As Date
    Public Property OperadorAlt As Integer
End Class
