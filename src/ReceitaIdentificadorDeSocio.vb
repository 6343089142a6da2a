' Turns a partner-type code into its label through SetCodigo, which both constructors call, and
' Newtonsoft.Json serializes the private code alongside the label.
Imports Newtonsoft.Json

Public Class ReceitaIdentificadorDeSocio

    <JsonProperty> Private Property Codigo As Integer

    <JsonProperty> Public Property Descricao As String

    Public Sub SetCodigo(codigo As Integer)

        Me.Codigo = codigo

        Dim descricao As String = ""

        ' Codes 0 to 3 are known, so the default 0 reads "não se aplica" and 7 gives the error
        ' label.
        Select Case Me.Codigo
            Case 0 : descricao = "não se aplica"
            Case 1 : descricao = "PESSOA JURÍDICA"
            Case 2 : descricao = "PESSOA FÍSICA"
            Case 3 : descricao = "ESTRANGEIRO"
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
