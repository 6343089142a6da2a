' Defines sqlite-net table classes for a local SQLite store. Each public property becomes a
' column, and under the library's default mapping each class name becomes its table name. Every
' class keys rows on a Guid Controle and carries DataAlt and OperadorAlt, with DataAlt indexed so
' rows can be filtered by change time. MovimentoTexto and MovimentoParcelas attach rows to a
' parent Guid through the indexed ItemControle column.
Imports SQLite

Public Class MovimentoTexto
    <PrimaryKey> Public Property Controle As Guid
    <Indexed> Public Property ItemControle As Guid
    ''' <summary>
    ''' MaxLength only sets the declared column size, and SQLite stores longer strings without
    ''' truncating them.
    ''' </summary>
    <MaxLength(5)> Public Property CFOP As String
    Public Property Ordem As Int16
    Public Property Texto As String
    Public Property TipoOBS As Byte
    Public Property CodTexto As Integer
    Public Property Informado As Byte
    <MaxLength(50)> Public Property OrigemDoTexto As String
    <Indexed> Public Property DataAlt As Date
    Public Property OperadorAlt As Integer

End Class
Public Class Autenticacao
    ''' <summary>
    ''' Controle is not generated by the library, so a caller that leaves it at its default Guid on
    ''' two inserts gets a primary-key conflict on the second.
    ''' </summary>
    <PrimaryKey> Public Property Controle As Guid
    Public Property Filial As Integer
    Public Property Data As Date
    Public Property Hora As Date
    <MaxLength(200)> Public Property Descricao As String
    Public Property valor As Decimal
    Public Property Indice As Byte
    Public Property Terminal As Integer
    <Indexed> Public Property DataAlt As Date
    Public Property OperadorAlt As Integer
    Public Property StatusSincronizacao As Byte 'Não existe no movimento registrel
    <MaxLength(50)> Public Property Tipo As String
End Class
Public Class NFeStatusServico
    <PrimaryKey> Public Property Controle As Guid
    Public Property Filial As Integer
    Public Property Status As Byte
    Public Property DataSolicitacao As Date
    <MaxLength(4000)> Public Property Mensagem As String
    <MaxLength(5)> Public Property Versao As String
    Public Property tpAmb As Byte
    <MaxLength(20)> Public Property verAplic As String
    Public Property cStat As Int16
    <MaxLength(500)> Public Property xMotivo As String
    Public Property cUF As Int16
    ''' <summary>
    ''' These timestamps are kept as text rather than Date, so nothing parses or converts them on
    ''' save or load.
    ''' </summary>
    <MaxLength(100)> Public Property dhRecbto As String
    Public Property tMed As Double
    <MaxLength(100)> Public Property dhRetorno As String
    <MaxLength(255)> Public Property xObs As String
    Public Property CertificadoNotAfter As Date
    <MaxLength(4000)> Public Property CertificadoSubject As String
    <MaxLength(4000)> Public Property CertificadoIssuer As String
    <Indexed> Public Property DataAlt As Date
    Public Property OperadorAlt As Integer

End Class
Public Class NFE
    <PrimaryKey> Public Property Controle As Guid
    ''' <summary>
    ''' None of these strings has a MaxLength, so their columns are declared without a size.
    ''' </summary>
    Public Property Xml As String
    Public Property retEnviNFE As String
    Public Property retConsReciNFe As String
    Public Property consReciNFe As String
    Public Property retCancNFe As String
    Public Property cancNFe As String
    Public Property retConsSitNFe As String
    Public Property consSitNFe As String
    Public Property XMLDistribuicaoCancelamento As String
    Public Property XMLDistribuicao As String
    Public Property XMLDistribuicaoInutilizacao As String
    <Indexed> Public Property DataAlt As Date
    Public Property OperadorAlt As Integer
End Class
Public Class MovimentoParcelas
    <PrimaryKey> Public Property Controle As Guid
    <Indexed> Public Property ItemControle As Guid
    Public Property CondicaoPgto As Integer
    Public Property Parcela As Integer
    Public Property DataVcto As Date
    Public Property Valor As Decimal
    ''' <summary>
    ''' Unlike ItemControle this Guid has no index, so filtering on it scans the whole table.
    ''' </summary>
    Public Property ControleMovimentoCondicaoPgto As Guid
    <Indexed> Public Property DataAlt As Date
    Public Property OperadorAlt As Integer

End Class
