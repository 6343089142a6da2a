Imports SQLite
''' <summary>
''' Maps a sqlite-net table whose only column, the integer primary key, lets each version number be
''' stored once.
''' </summary>
Public Class Versao
    <PrimaryKey>
    Public Property Versao As Integer

End Class
''' <summary>
''' Like Versao, but each version number also carries a DateTime.
''' </summary>
Public Class VersaoCarga
    <PrimaryKey>
    Public Property Versao As Integer

    Public Property Data As DateTime

End Class
Public Class Operador
    <PrimaryKey>
    Public Property Codigo As Integer

    ''' <summary>
    ''' Indexed speeds up lookups by Nome, and MaxLength caps the column at 30 characters.
    ''' </summary>
    <Indexed, MaxLength(30)> Public Property Nome As String

    <MaxLength(10)> Public Property Senha As String

    Public Property Vendedor As String

    <MaxLength(50)> Public Property PERMITIR As String

    Public Property Inativo As Integer

    Public Property DescontoMaximo As Decimal

    Public Property Super As Short

    Public Property Gerente As Short

    Public Property ContaCorrente As Short

End Class
Public Class ConfigRelatorio
    ''' <summary>
    ''' The string key, up to 200 characters, lets each Chave hold one Dado value.
    ''' </summary>
    <PrimaryKey, MaxLength(200)> Public Property Chave As String

    Public Property Dado As String

End Class
Public Class Textos
    <PrimaryKey>
    Public Property Codigo As Integer

    Public Property Nome As String

End Class
