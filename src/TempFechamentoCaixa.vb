' Maps a SQLite row that sets one payment form's Valor beside an Informado amount, with short
' Operacao codes and a free-text Observacao.
Imports SQLite

Public Class TempFechamentoCaixa

    ''' <summary>
    ''' The database assigns this on insert.
    ''' </summary>
    <PrimaryKeyAttribute()> _
    <AutoIncrementAttribute()> _
    Public Property Auto As Integer
    <MaxLengthAttribute(500)> _
    Public Property FormaPgto As String
    Public Property FormaPgtoCodigo As Integer
    Public Property FormaPgtoContador As Integer
    <MaxLengthAttribute(5)> _
    Public Property Operacao As String
    <MaxLengthAttribute(5)> _
    Public Property OperacaoVenda As String
    Public Property Valor As Decimal
    Public Property Informado As Decimal
    Public Property Observacao As String

    Public Sub New()

    End Sub

End Class
