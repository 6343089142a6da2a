Imports Newtonsoft.Json

Public Class ReceitaPorteDaEmpresa

    ''' <summary>
    ''' Private, but the attribute lets Json.NET still write and read it alongside Descricao.
    ''' </summary>
    <JsonProperty> Private Property Codigo As Integer

    <JsonProperty> Public Property Descricao As String

    ''' <summary>
    ''' Stores the code, then recomputes Descricao so the pair stays matched; for example,
    ''' SetCodigo(2) yields MICRO EMPRESA.
    ''' </summary>
    Public Sub SetCodigo(codigo As Integer)

        Me.Codigo = codigo

        Dim descricao As String = ""

        ' Code 4 has no case. Code 4 falls to the not-found text; 0, the constructor default, is
        ' not informed.
        Select Case Me.Codigo
            Case 0 : descricao = "NÃO INFORMADO"
            Case 1, 2 : descricao = "MICRO EMPRESA"
            Case 3 : descricao = "EMPRESA DE PEQUENO PORTE"
            Case 5 : descricao = "DEMAIS"
            Case Else : descricao = "ERRO - NÃO ENCONTRADA"
        End Select

        Me.Descricao = descricao

    End Sub

    Public Sub New()

        Me.SetCodigo(0)

    End Sub

    ''' <summary>
    ''' Any integer is accepted, so a code such as 7 or -1 gets the not-found text instead of an
    ''' exception.
    ''' </summary>
    Public Sub New(codigo As Integer)

        Me.SetCodigo(codigo)

    End Sub

End Class
