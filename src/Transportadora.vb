' Declares the sqlite-net mapping for a table keyed by Codigo and indexed on Nome. Its address,
' contact and document columns mirror Forcli, with shorter limits on Nome, RazaoSocial and
' Endereco.
Imports SQLite

Public Class Transportadora
    ''' <summary>
    ''' The key is not auto-incremented, so it must be set before insert.
    ''' </summary>
    <PrimaryKey()>
    Public Property Codigo As Integer
    <Indexed(), MaxLength(80)>
    Public Property Nome As String
    <MaxLength(80)>
    Public Property RazaoSocial As String
    <MaxLength(50)>
    Public Property Endereco As String
    <MaxLength(15)>
    Public Property NumeroEndereco As String
    <MaxLength(200)>
    Public Property EnderecoComplemento As String
    <MaxLength(50)>
    Public Property Bairro As String
    <MaxLength(50)>
    Public Property Cidade As String
    Public Property CodigoCidade As Integer
    <MaxLength(9)>
    Public Property CEP As String
    <MaxLength(3)>
    Public Property UF As String
    <MaxLength(100)>
    Public Property Fone As String
    <MaxLength(150)>
    Public Property Email As String
    <MaxLength(18)>
    Public Property Documento As String
    Public Property TipoDocumento As Byte
    <MaxLength(20)>
    Public Property RG As String
    <MaxLength(18)>
    Public Property IE As String
    Public Property TipoFretePadrao As Short
    ''' <summary>
    ''' Date is a non-nullable value type, so an unset date is stored as its minimum value rather
    ''' than as NULL.
    ''' </summary>
    Public Property DataAlt As Date
    Public Property OperadorAlt As Integer
    Public Property DataTransmissao As Date
End Class
