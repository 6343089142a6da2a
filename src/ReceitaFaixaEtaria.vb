' Maps a numeric age-range code to its text label, and Newtonsoft.Json writes both the private
' code and the label because each carries JsonProperty.
Imports Newtonsoft.Json

Public Class ReceitaFaixaEtaria

    <JsonProperty> Private Property Codigo As Integer

    <JsonProperty> Public Property Descricao As String

    ''' <summary>
    ''' Stores the code and fills Descricao from it in one step, so code 4 gives "31 a 40 anos" and
    ''' any value from 10 upward gives the error label.
    ''' </summary>
    Public Sub SetCodigo(codigo As Integer)

        Me.Codigo = codigo

        Dim descricao As String = ""

        Select Case Me.Codigo
            Case 0 : descricao = "não se aplica"
            Case 1 : descricao = "0 a 12 anos"
            Case 2 : descricao = "13 a 20 anos"
            Case 3 : descricao = "21 a 30 anos"
            Case 4 : descricao = "31 a 40 anos"
            Case 5 : descricao = "41 a 50 anos"
            Case 6 : descricao = "51 a 60 anos"
            Case 7 : descricao = "61 a 70 anos"
            Case 8 : descricao = "71 a 80 anos"
            Case 9 : descricao = "81 anos ou mais"
            Case Else : descricao = "ERRO - NÃO ENCONTRADA"
        End Select

        Me.Descricao = descricao

    End Sub

    Public Sub New()

        Me.SetCodigo(0)

    End Sub

    Public Sub New(codigo As Integer)

        Me.SetCodigo(codigo)

    End Sub

End Class
