''' <summary>
''' Plain data holders for a code with its description and for a company record, with no behaviour
''' of their own.
''' </summary>
Public Class ReceitaCodigoDescricao
    Public Property Codigo As Integer
    Public Property Descricao As String
    Public Property DataAlt As Date
End Class
''' <summary>
''' CapitalSocial uses Decimal so that decimal amounts are stored exactly.
''' </summary>
Public Class ReceitaEmpresa
    Public Property CnpjBasico As String
    Public Property RazaoSocial As String
    Public Property NaturezaJuridica As ReceitaCodigoDescricao
    Public Property QualificacaoDoResponsavel As ReceitaCodigoDescricao
    Public Property CapitalSocial As Decimal
    Public Property PorteDaEmpresa As ReceitaPorteDaEmpresa
    Public Property EnteFederativoResponsavel As String
    Public Property DataAlt As Date
End Class
