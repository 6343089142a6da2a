' Maps each Forcli object to a row in a local SQLite table through the sqlite-net attributes. Each
' public property becomes a column, Codigo is the primary key and Nome is indexed. The class has
' no logic, so every read and write is done by the SQLite connection that uses it.
Imports SQLite

Public Class Forcli
    ''' <summary>
    ''' There is no AutoIncrement, so the caller must set Codigo before inserting, and inserting a
    ''' second row with the same Codigo fails.
    ''' </summary>
    <PrimaryKey()>
    Public Property Codigo As Integer
    ''' <summary>
    ''' MaxLength only declares the column as varchar(n). SQLite does not enforce that length, so
    ''' longer strings are stored unchanged.
    ''' </summary>
    <Indexed(), MaxLength(100)>
    Public Property Nome As String
    <MaxLength(100)>
    Public Property RazaoSocial As String
    Public Property Tipo As Byte
    <MaxLength(60)>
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
    Public Property DDDFone As Short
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
    Public Property Convenio As Short
    Public Property LimiteCredito As Decimal
    Public Property CodPais As Short
    Public Property Inativo As Byte
    Public Property ClassificacaoICMS As Byte
    Public Property Observacoes As String
    Public Property DataRevisaoCadastro As Date
    Public Property DiaDoVcto As Byte
    Public Property DataAlt As Date
    Public Property OperadorAlt As Integer
    Public Property DataTransmissao As Date
    Public Property BloquearVenda As Byte
    <MaxLength(50)>
    Public Property Senha As String
    ' Campos Adicionais
    Public Property PermiteDescontoPrecoPromocional As Short
    Public Property TipoDescontoSocial As Short
    Public Property NFeNFCeValorUnitarioLiquido As Byte

    'Campos adicionados por versão
    Public Property MesRefVcto As Byte

    ''' <summary>
    ''' When CreateTable runs against an existing table, it adds columns for properties appended
    ''' here. It does not drop or retype older columns.
    ''' </summary>
    Public Property Grupo As Integer

    Public Property ForcliToleranciaAtraso As Byte

    Public Property DataNasc As Date
End Class
