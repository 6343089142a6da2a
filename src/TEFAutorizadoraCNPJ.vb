' SQLite table row pairing a CodigoAutorizadora with a CNPJ, both indexed so either one can be
' looked up.
Imports SQLite
Public Class TEFAutorizadoraCNPJ
    ''' <summary>
    ''' Without AutoIncrement, Controle is stored as the caller set it.
    ''' </summary>
    <PrimaryKey>
    Public Property Controle As Long
    <Indexed, MaxLength(500)>
    Public Property CodigoAutorizadora As String
    <Indexed, MaxLength(500)>
    Public Property CNPJ As String

End Class
