''' <summary>
''' Holds one establishment record from a CNPJ lookup as plain properties with no logic, and the
''' lookup result carries it. The CNPJ is stored both whole and split into base, order and
''' check-digit parts, and each date is stored both as text and as a Long. Nothing here derives one
''' form from the other, so whoever fills the object must keep each pair consistent.
''' </summary>
Public Class ReceitaEstabelecimento

    Public Property Cnpj As String
    Public Property CnpjBasico As String
    Public Property CnpjOrdem As String
    Public Property CnpjDv As String
    ''' <summary>
    ''' Its Descricao comes from the code given at construction or through SetCodigo, so code 2
    ''' gives "FILIAL".
    ''' </summary>
    Public Property IdentificadorMatrizFilial As ReceitaIdentificacaoMatrizFilial
    Public Property NomeFantasia As String
    Public Property SituacaoCadastral As ReceitaSituacaoCadastral
    Public Property DataSituacaoCadastral As String
    Public Property DataSituacaoCadastralFileTime As Long
    Public Property MotivoSituacaoCadastral As ReceitaCodigoDescricao
    Public Property NomeCidadeNoExterior As String
    Public Property Pais As ReceitaCodigoDescricao
    Public Property DataInicioAtividade As String
    Public Property DataInicioAtividadeFileTime As Long
    Public Property CnaeFiscalPrincipal As String
    Public Property CnaeFiscalSecundaria As String
    Public Property TipoLogradouro As String
    Public Property Logradouro As String
    Public Property Numero As String
    Public Property Complemento As String
    Public Property Bairro As String
    Public Property Cep As String
    Public Property Uf As String
    Public Property Municipio As ReceitaCodigoDescricao
    Public Property Ddd1 As String
    Public Property Telefone1 As String
    Public Property Ddd2 As String
    Public Property Telefone2 As String
    Public Property DddFax As String
    Public Property Fax As String
    Public Property CorreioEletronico As String
    Public Property SituacaoEspecial As String
    Public Property DataSituacaoEspecial As String
    Public Property SituacaoEspecialFileTime As Long
    Public Property DataAlt As Date

End Class
