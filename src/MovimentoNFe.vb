' Defines one SQLite table row whose sqlite-net attributes set its key, its indexes and its
' declared text-column lengths. It tracks a note's issue, cancellation and numbering-voiding data.
' The class has no methods.
Imports System.Runtime.InteropServices.ComTypes
Imports CentralNFe.Net
Imports SQLite
Imports PAFNFCe
Imports Newtonsoft.Json

Public Class MovimentoNFe

#Region " Propriedades "

    ''' <summary>
    ''' The Guid primary key identifies each row, so two rows never share a Controle value.
    ''' </summary>
    <PrimaryKey>
    Public Property Controle As Guid
    Public Property ControleOriginal As Guid
    ''' <summary>
    ''' Status is indexed so that queries filtering on it can use the index instead of scanning the
    ''' table.
    ''' </summary>
    <Indexed>
    Public Property Status As Integer
    Public Property MensagemErro As String
    <Indexed, MaxLength(100)>
    Public Property Chave As String
    Public Property Numero As Integer
    Public Property Digito As Integer
    Public Property Impresso As Short
    Public Property Lote As Integer
    Public Property Recibo As Long
    Public Property DataRecibo As Date
    Public Property Protocolo As Double

    ''' <summary>
    ''' Cancellation has its own indexed status column, so it can be queried separately from Status.
    ''' </summary>
    <Indexed>
    Public Property StatusCancelar As Integer
    Public Property ProtocoloCancelar As Double
    Public Property DataReciboCancelar As Date
    ''' <summary>
    ''' MaxLength sets the declared length in the generated column type.
    ''' </summary>
    <MaxLength(255)>
    Public Property MotivoCancelar As String
    Public Property Tentativa As Short
    Public Property finNFe As Short
    <Indexed>
    Public Property tpEmis As Short
    Public Property dhCont As Date
    <MaxLength(256)>
    Public Property xJust As String

    Public Property DataProtocolo As Date
    <MaxLength(10)>
    Public Property Versao As String

    <Indexed>
    Public Property NotaNFE As Integer
    <MaxLength(3)>
    Public Property SerieNFE As String
    <Indexed>
    Public Property DataNFE As Date
    Public Property HoraNFE As Date
    Public Property FilialNFE As Integer
    Public Property ModeloNFE As Integer
    Public Property ProtocoloInutilizar As Double
    Public Property DataReciboInutilizar As Date
    Public Property DataHoraCancelar As Date
    Public Property HorarioVeraoCancelar As Byte

    Public Property Ambiente As Byte
    Public Property Terminal As Integer

    <MaxLength(500)>
    Public Property QRCodeLink As String
    Public Property DANFE As Byte

    ''' <summary>
    ''' Sync status and change date are indexed for filtering.
    ''' </summary>
    <Indexed>
    Public Property StatusSincronizacao As Byte
    <Indexed>
    Public Property DataAlt As DateTime
    Public Property OperadorAlt As Integer
#End Region

End Class
