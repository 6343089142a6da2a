' Maps a SQLite-net row keyed by a String Controle, pairing an indexed Sacola value with a
' movement Guid and a Qtde.
Imports SQLite

Public Class MovimentoSacola
    <PrimaryKey>
    Public Property Controle As String
    <MaxLength(36)>
    Public Property MovimentoControle As Guid

    <Indexed>
    Public Property Sacola As String

    <MaxLength(50)>
    Public Property Qtde As Integer

    ''' <summary>
    ''' Indexed so rows can be fetched by change time.
    ''' </summary>
    <Indexed>
    Public Property DataAlt As DateTime
    Public Property OperadorAlt As Integer

End Class
