' Describes one branch record as a table mapped by the sqlite-net library imported here. Each
' public property becomes a column, and the attributes shape the generated schema. Instances are
' read and written through that library's connection, since the class has no methods of its own.
' It holds no logic, so any checks on lengths, flags or rates must happen where instances are
' filled.
Imports SQLite

Public Class Filial

    ''' <summary>
    ''' Codigo is the table's primary key, so inserting a second row with the same value fails,
    ''' while insert-or-replace overwrites the earlier row.
    ''' </summary>
    <PrimaryKey()>
    Public Property Codigo As Integer
    ''' <summary>
    ''' MaxLength only sets the declared column size; SQLite does not enforce it, so longer strings
    ''' are stored as given.
    ''' </summary>
    <MaxLength(100)>
    Public Property Nome As String
    <MaxLength(100)>
    Public Property RazaoSocial As String
    <MaxLength(50)>
    Public Property Endereco As String
    <MaxLength(30)>
    Public Property Bairro As String
    <MaxLength(30)>
    Public Property Cidade As String
    Public Property CodigoCidade As Integer
    <MaxLength(9)>
    Public Property CEP As String
    <MaxLength(3)>
    Public Property UF As String
    <MaxLength(40)>
    Public Property Fone As String
    <MaxLength(30)>
    Public Property Fax As String
    <MaxLength(18)>
    Public Property Documento As String
    Public Property TipoDocumento As Byte
    <MaxLength(18)>
    Public Property IE As String
    Public Property Inativo As Byte
    Public Property TipoEmpresa As Byte
    <MaxLength(10)>
    Public Property NumeroEndereco As String
    Public Property CodPais As Short
    <MaxLength(15)>
    Public Property IM As String
    <MaxLength(10)>
    Public Property CNAE As String
    <MaxLength(200)>
    Public Property CNAENome As String
    <MaxLength(1)>
    Public Property Enquadramento As String
    Public Property CodTexto As Integer
    Public Property CodigoRegimeTributario As Byte
    Public Property HorarioVerao As Byte
    ''' <summary>
    ''' Properties without MaxLength, such as this Base64 text, get a column declared without a
    ''' size.
    ''' </summary>
    Public Property CertificadoBase64 As String
    <MaxLength(50)>
    Public Property CertificadoSenha As String
    Public Property NFCeTokenID As Integer
    <MaxLength(50)>
    Public Property NFCeToken As String
    <MaxLength(6)>
    Public Property FusoHorario As String
    <MaxLength(10)>
    Public Property CodigoServico As String
    Public Property LogoBase64 As String
    Public Property TaxaJuroMensal As Decimal
    Public Property MultaPorAtraso As Decimal
    Public Property CaldaRioLogoTelaBase64 As String
    <MaxLength(20)>
    Public Property CaldaRioCor As String
    <MaxLength(20)>
    Public Property CaldaRioCorItens As String
    Public Property PIS As Decimal
    Public Property COFINS As Decimal
    Public Property NaoCalculaIPI As Byte
    Public Property SubtrairICMSBasePisCofins As Byte
    Public Property TipoEmpresaConfiguracao As Byte
    Public Property CodTipoES5949X As Integer
    Public Property ConfiguracaoCSTPIS As Byte
    Public Property UsarNFe As Byte
    ''' <summary>
    ''' SerieNFe and NFCeQRCodeVersao are also declared without a size, unlike the other short text
    ''' codes.
    ''' </summary>
    Public Property SerieNFe As String
    Public Property NFCeQRCodeVersao As String
    Public Property CBS As Decimal
    Public Property RamoAtividadeFilial As Byte

End Class
