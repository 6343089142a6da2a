' Maps one row of a local SQLite table through sqlite-net attributes. Each public property becomes
' a column, and the class holds no logic.
Imports SQLite

Public Class TempCobrancaCompumate

#Region "INICIALIZABLES"

    Public Sub New()

    End Sub
#End Region

#Region "PROPRIEDADES"
    ''' <summary>
    ''' The database assigns AutoNumero when a row is inserted, so leave it at zero for new rows.
    ''' </summary>
    <PrimaryKeyAttribute()> _
    <AutoIncrementAttribute()> _
    Public Property AutoNumero As Integer

    Public Property Controle As Double
    Public Property Selecao As Integer
    Public Property Status As Integer
    Public Property StatusPagamento As Integer
    <MaxLengthAttribute(10)> _
    Public Property AnoMes As String
    <MaxLengthAttribute(15)> _
    Public Property TipoDocumento As String
    Public Property DataVcto As Date
    <MaxLengthAttribute(60)> _
    Public Property Barra As String
    <MaxLengthAttribute(1000)> _
    Public Property Arquivo As String
    Public Property DataEmissao As Date
    Public Property Nota As Integer
    <MaxLengthAttribute(3)> _
    Public Property Serie As String
    Public Property DataAlt As Date

#End Region

End Class
