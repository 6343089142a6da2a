' Maps a log row to a SQLite-net table keyed by the Guid Controle, pointing at a movement and one
' of its items through two further Guid columns.
Imports SQLite

Public Class LogCompumate
    <PrimaryKey>
    Public Property Controle As Guid
    Public Property Filial As Int16
    Public Property Data As DateTime
    Public Property Terminal As Integer
    ''' <summary>
    ''' MaxLength only sets the declared column length at table creation; SQLite does not enforce
    ''' it.
    ''' </summary>
    <MaxLength(1000)>
    Public Property Obs As String
    Public Property MovimentoControle As Guid
    Public Property MovimentoItemControle As Guid
    Public Property OperadorLiberou As Integer
    Public Property Motivo As String
    Public Property Status As Byte
    ''' <summary>
    ''' The index on DataAlt makes filtering or sorting by change time cheap.
    ''' </summary>
    <Indexed>
    Public Property DataAlt As DateTime
    Public Property OperadorAlt As Integer
End Class
