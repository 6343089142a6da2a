' Turns a head-office or branch code into its label, and Newtonsoft.Json serializes it with the
' code. Only 1 and 2 are known, so the parameterless constructor's code 0 gives the error label.
Imports Newtonsoft.Json

Public Class ReceitaIdentificacaoMatrizFilial

    <JsonProperty> Private Property Codigo As Integer

    <JsonProperty> Public Property Descricao As String

    Public Sub SetCodigo(codigo As Integer)

        Me.Codigo = codigo

        Dim descricao As String = ""

        Select Case Me.Codigo
            Case 1 : descricao = "MATRIZ"
            Case 2 : descricao = "FILIAL"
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
