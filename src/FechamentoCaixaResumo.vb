' A sqlite-net mapped record keyed by the Guid in Controle, whose members are all plain
' auto-properties with no logic.
Imports SQLite

Public Class FechamentoCaixaResumo
    <PrimaryKey()>
    Public Property Controle As Guid
    Public Property Filial As Short
    Public Property Data As Date
    Public Property Grupo As Short
    <MaxLength(150)>
    Public Property Descricao As String
    Public Property Operacao As Byte
    Public Property Valor As Decimal
    <MaxLength(10)>
    Public Property Tipo As String
    Public Property Informado As Byte
    Public Property Terminal As Integer
    Public Property Excluido As Byte
    Public Property StatusSincronizacao As Byte
    ''' <summary>
    ''' DataAlt is the only indexed column, so lookups or ordering by it can use the index instead
    ''' of a full table scan.
    ''' </summary>
    <Indexed()>
    Public Property DataAlt As Date
    Public Property OperadorAlt As Integer
    Public Property Observacao As String
End Class
