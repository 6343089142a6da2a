''' <summary>
''' Wraps one CNPJ lookup's output. Only Mensagem and Erro start as empty strings, while the record
''' parts and Socios stay Nothing until assigned.
''' </summary>
Public Class ReceitaRetornoConsultaCNPJ

    Public Property Mensagem As String
    Public Property Erro As String
    Public Property Estabelecimento As ReceitaEstabelecimento
    Public Property Empresa As ReceitaEmpresa
    Public Property Simples As ReceitaSimples
    Public Property Socios As List(Of ReceitaSocio)

    Public Sub New()

        Me.Mensagem = ""
        Me.Erro = ""

    End Sub

End Class
