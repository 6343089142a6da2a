' Maps a SQLite row for one Cupom and Serie with its Valor, Produto, Descricao and operator and
' terminal fields, all plain properties.
Imports SQLite

Public Class TempFechamentoCaixaCupons

#Region "INICIALIZABLES"

    Public Sub New()

    End Sub
#End Region

#Region "PROPRIEDADES"
    <PrimaryKeyAttribute()> _
    <AutoIncrementAttribute()> _
    Public Property Auto As Integer
    Public Property DataAlt As Date
    Public Property Cupom As Integer
    <MaxLengthAttribute(3)> _
    Public Property Serie As String
    Public Property Valor As Decimal
    Public Property Produto As Double
    <MaxLengthAttribute(500)> _
    Public Property Descricao As String
    Public Property OperadorAlt As Integer
    Public Property Terminal As Integer
    Public Property TerminalSequencia As Integer
    Public Property OperadorAutorizou As Integer
    Public Property Obs As String
    Public Property Motivo As String
    ''' <summary>
    ''' Held as a String, so any numeric use needs a conversion by the caller.
    ''' </summary>
    Public Property PorcDesc As String

#End Region

End Class
