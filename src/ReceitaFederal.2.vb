' Holds partner records and a registration status. ReceitaSocio only stores values.
' ReceitaSituacaoCadastral keeps Codigo and Descricao paired by deriving the text from the code in
' SetCodigo.
Imports CentralDranolix
Imports Newtonsoft.Json

#Region "ClassesObjetos"

Public Class ReceitaSocio
    Public Property CnpjBasico As String
    Public Property IdentificadorDeSocio As ReceitaIdentificadorDeSocio
    Public Property NomeDoSocio As String
    Public Property CnpjCpfSocio As String
    Public Property QualificacaoDoSocio As ReceitaCodigoDescricao
    Public Property DataEntradaSociedade As String
    Public Property DataEntradaSociedadeFileTime As Long
    Public Property Pais As ReceitaCodigoDescricao
    Public Property RepresentanteLegal As String
    Public Property NomeDoRepresentante As String
    Public Property QualificacaoDoRepresentanteLegal As ReceitaCodigoDescricao
    Public Property FaixaEtaria As ReceitaFaixaEtaria
    Public Property DataAlt As DateTime
End Class

Public Class ReceitaSituacaoCadastral
    <JsonProperty>
    Public Property Codigo As Integer
    <JsonProperty>
    Public Property Descricao As String

    ''' <summary>
    ''' Stores the code and picks its text. Codes 1, 2, 3, 4 and 8 have their own texts, and any
    ''' other value, such as 5, gives the not-found error text.
    ''' </summary>
    Public Sub SetCodigo(codigo As Integer)
        Me.Codigo = codigo
        Dim descricao As String = ""
        Select Case Me.Codigo
            Case 1 : descricao = "NULA"
            Case 2 : descricao = "ATIVA"
            Case 3 : descricao = "SUSPENSA"
            Case 4 : descricao = "INAPTA"
            Case 8 : descricao = "BAIXADA"
            Case Else : descricao = "ERRO - NÃO ENCONTRADA"
        End Select
        Me.Descricao = descricao
    End Sub

    ''' <summary>
    ''' Passes 0, which falls to Case Else, so a new instance starts with code 0 and the error text.
    ''' </summary>
    Public Sub New()
        SetCodigo(0)
    End Sub

    Public Sub New(codigo As Integer)
        SetCodigo(codigo)
    End Sub

End Class

#End Region
