' Looks up a company registration number through an HTTP JSON service and exposes the returned
' registration data as properties of a new instance of this class. ConsultarCNPJ drives the flow.
' ConsultarPaginaCompumate performs the GET, and ProcessarJson deserializes a 200 response.
' ProcessarDadosJson then normalizes each field (CNPJ mask, CEP, dates, phones, CNAE descriptions
' read from a database table) and copies them onto the result. Partners and secondary CNAE entries
' are kept in arrays that Socio_ADD and CNAESecundario_ADD grow with one spare slot at the end, so
' each Count property equals the number of stored items, and indexes run from 0 to Count-1.
Imports RestSharp
Imports Newtonsoft.Json
Imports CentralCompumate.Net
Public Class ConsultaCNPJCompumateReceita


    ''' <summary>
    ''' Code/description pair for a CNAE activity; Descricao comes from the TabelaCNAE lookup in
    ''' Compumate_RetornaCnaeNome, not from the JSON.
    ''' </summary>
    Public Structure tCNAE_ConsultaCnpjCompumateReceitaFederal
        Dim Codigo As String
        Dim Descricao As String
    End Structure
    ''' <summary>
    ''' Partner record filled by ProcessarDadosJson from each Socios item, with the entry date as
    ''' dd/mm/yyyy and a country code of 0 shown as BRASIL.
    ''' </summary>
    Public Structure tSocio_ConsultaCnpjCompumateReceitaFederal
        Dim Nome As String
        Dim Documento As String
        Dim IdentificadorDeSocio As String
        Dim DataEntradaSociedade As String
        Dim Qualificacao As String
        Dim FaixaEtaria As String
        Dim Pais As String
        Dim RepresentanteLegalNome As String
        Dim RepresentanteLegalDocumento As String
        Dim RepresentanteLegalQualificacao As String
    End Structure
    ''' <summary>
    ''' Set on the returned object only when the service's Erro field equals "ERRO" ignoring case;
    ''' pMensagemCompumate then holds the service's accompanying message.
    ''' </summary>
    Private pErroCompumate As String
    Private pMensagemCompumate As String
    ''' <summary>
    ''' Failure text built by ConsultarCNPJ; left empty on a successful lookup.
    ''' </summary>
    Private pMensagem As String
    Private pCNPJ As String
    Private pRazaoSocial As String
    Private pNomeFantasia As String
    Private pMatrizFilial As String
    Private pAtiva As String
    Private pDataSituacaoCadastral As String
    Private pMotivoSituacaoCadastral As String
    Private pPais As String
    Private pCidade As String
    Private pEstado As String
    Private pCEP As String
    Private pEndereco As String
    Private pNumero As String
    Private pComplemento As String
    Private pBairro As String
    Private pEmail As String
    Private pTelefone1 As String
    Private pTelefone2 As String
    Private pFax As String
    Private pDataInicioAtividade As String
    Private pSituacaoCadastral As String
    Private pSituacaoEspecial As String
    Private pDataSituacaoEspecial As String
    ''' <summary>
    ''' Only the integer part of the service value is kept; 0 when absent or unparseable.
    ''' </summary>
    Private pCapitalSocial As Decimal
    Private pPorteEmpresa As String
    Private pEnteFederativo As String
    Private pDataAlt As String
    ''' <summary>
    ''' Grown by Socio_ADD with one unused trailing slot, so UBound equals the number of partners
    ''' stored.
    ''' </summary>
    Private pSocios() As tSocio_ConsultaCnpjCompumateReceitaFederal
    Private pCNAEPrincipal As tCNAE_ConsultaCnpjCompumateReceitaFederal
    ''' <summary>
    ''' Same trailing-slot layout as pSocios, grown by CNAESecundario_ADD.
    ''' </summary>
    Private pCNAESecundarios() As tCNAE_ConsultaCnpjCompumateReceitaFederal
    Property CNPJ() As String
        Get
            Return pCNPJ
        End Get
        Set(ByVal Value As String)
            pCNPJ = Value
        End Set
    End Property
    Property RazaoSocial() As String
        Get
            Return pRazaoSocial
        End Get
        Set(ByVal Value As String)
            pRazaoSocial = Value
        End Set
    End Property
    Property NomeFantasia() As String
        Get
            Return pNomeFantasia
        End Get
        Set(ByVal Value As String)
            pNomeFantasia = Value
        End Set
    End Property
    Property MatrizFilial() As String
        Get
            Return pMatrizFilial
        End Get
        Set(ByVal Value As String)
            pMatrizFilial = Value
        End Set
    End Property
    Property Ativa() As String
        Get
            Return pAtiva
        End Get
        Set(ByVal Value As String)
            pAtiva = Value
        End Set
    End Property
    Property DataSituacaoCadastral() As String
        Get
            Return pDataSituacaoCadastral
        End Get
        Set(ByVal Value As String)
            pDataSituacaoCadastral = Value
        End Set
    End Property
    Property DataSituacaoEspecial() As String
        Get
            Return pDataSituacaoEspecial
        End Get
        Set(ByVal Value As String)
            pDataSituacaoEspecial = Value
        End Set
    End Property
    Property MotivoSituacaoCadastral() As String
        Get
            Return pMotivoSituacaoCadastral
        End Get
        Set(ByVal Value As String)
            pMotivoSituacaoCadastral = Value
        End Set
    End Property
    Property Pais() As String
        Get
            Return pPais
        End Get
        Set(ByVal Value As String)
            pPais = Value
        End Set
    End Property
    Property Cidade() As String
        Get
            Return pCidade
        End Get
        Set(ByVal Value As String)
            pCidade = Value
        End Set
    End Property
    Property Estado() As String
        Get
            Return pEstado
        End Get
        Set(ByVal Value As String)
            pEstado = Value
        End Set
    End Property
    Property CEP() As String
        Get
            Return pCEP
        End Get
        Set(ByVal Value As String)
            pCEP = Value
        End Set
    End Property
    Property Endereco() As String
        Get
            Return pEndereco
        End Get
        Set(ByVal Value As String)
            pEndereco = Value
        End Set
    End Property
    Property Numero() As String
        Get
            Return pNumero
        End Get
        Set(ByVal Value As String)
            pNumero = Value
        End Set
    End Property
    Property Complemento() As String
        Get
            Return pComplemento
        End Get
        Set(ByVal Value As String)
            pComplemento = Value
        End Set
    End Property
    Property Bairro() As String
        Get
            Return pBairro
        End Get
        Set(ByVal Value As String)
            pBairro = Value
        End Set
    End Property
    Property Email() As String
        Get
            Return pEmail
        End Get
        Set(ByVal Value As String)
            pEmail = Value
        End Set
    End Property
    Property Telefone1() As String
        Get
            Return pTelefone1
        End Get
        Set(ByVal Value As String)
            pTelefone1 = Value
        End Set
    End Property
    Property Telefone2() As String
        Get
            Return pTelefone2
        End Get
        Set(ByVal Value As String)
            pTelefone2 = Value
        End Set
    End Property
    Property Fax() As String
        Get
            Return pFax
        End Get
        Set(ByVal Value As String)
            pFax = Value
        End Set
    End Property
    Property DataInicioAtividade() As String
        Get
            Return pDataInicioAtividade
        End Get
        Set(ByVal Value As String)
            pDataInicioAtividade = Value
        End Set
    End Property
    Property SituacaoCadastral() As String
        Get
            Return pSituacaoCadastral
        End Get
        Set(ByVal Value As String)
            pSituacaoCadastral = Value
        End Set
    End Property
    Property SituacaoEspecial() As String
        Get
            Return pSituacaoEspecial
        End Get
        Set(ByVal Value As String)
            pSituacaoEspecial = Value
        End Set
    End Property
    Property CapitalSocial() As Decimal
        Get
            Return pCapitalSocial
        End Get
        Set(ByVal Value As Decimal)
            pCapitalSocial = Value
        End Set
    End Property
    Property PorteEmpresa() As String
        Get
            Return pPorteEmpresa
        End Get
        Set(ByVal Value As String)
            pPorteEmpresa = Value
        End Set
    End Property
    Property EnteFederativo() As String
        Get
            Return pEnteFederativo
        End Get
        Set(ByVal Value As String)
            pEnteFederativo = Value
        End Set
    End Property
    ''' <summary>
    ''' Default indexer over the backing array; valid indexes are 0 to SociosCount-1, and any index
    ''' raises while no partner has been added.
    ''' </summary>
    Default Property Socios(ByVal index As Integer) As tSocio_ConsultaCnpjCompumateReceitaFederal
        Get
            Return pSocios(index)
        End Get
        Set(ByVal Value As tSocio_ConsultaCnpjCompumateReceitaFederal)
            pSocios(index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Returns UBound of the array, which the trailing slot makes equal to the partner count; -1
    ''' when the array was never allocated, since the UBound error is suppressed. The setter ignores
    ''' its value.
    ''' </summary>
    Property SociosCount() As Integer
        Get
            Dim result As Integer = -1
            On Error Resume Next
            If UBound(pSocios) >= 0 Then result = UBound(pSocios)
            On Error GoTo 0
            Return result
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property
    ''' <summary>
    ''' Appends a partner. From a single empty slot the array grows to two and index 0 is filled
    ''' (UBound 1); the next call grows it to three and fills index 1 (UBound 2).
    ''' </summary>
    Sub Socio_ADD(ByVal value As tSocio_ConsultaCnpjCompumateReceitaFederal)
        On Error Resume Next
        If UBound(pSocios) <= 0 Then
            pSocios = Nothing
            ReDim Preserve pSocios(0)
        End If
        On Error GoTo 0
        ' Growing before storing leaves the new last slot empty, which keeps UBound equal to the
        ' item count.
        ReDim Preserve pSocios(UBound(pSocios) + 1)
        pSocios(UBound(pSocios) - 1) = value
    End Sub
    Property CNAEPrincipal() As tCNAE_ConsultaCnpjCompumateReceitaFederal
        Get
            Return pCNAEPrincipal
        End Get
        Set(ByVal Value As tCNAE_ConsultaCnpjCompumateReceitaFederal)
            pCNAEPrincipal = Value
        End Set
    End Property
    ''' <summary>
    ''' Indexer over secondary CNAE entries; valid indexes are 0 to CNAESecundariosCount-1.
    ''' </summary>
    Property CNAESecundario(ByVal index As Integer) As tCNAE_ConsultaCnpjCompumateReceitaFederal
        Get
            Return pCNAESecundarios(index)
        End Get
        Set(ByVal Value As tCNAE_ConsultaCnpjCompumateReceitaFederal)
            pCNAESecundarios(index) = Value
        End Set
    End Property
    ''' <summary>
    ''' Same rule as SociosCount: item count via UBound, -1 when never allocated; the setter ignores
    ''' its value.
    ''' </summary>
    Property CNAESecundariosCount() As Integer
        Get
            Dim result As Integer = -1
            On Error Resume Next
            If UBound(pCNAESecundarios) >= 0 Then result = UBound(pCNAESecundarios)
            On Error GoTo 0
            Return result
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property
    ''' <summary>
    ''' Same append scheme as Socio_ADD, leaving the last slot empty after each call.
    ''' </summary>
    Sub CNAESecundario_ADD(ByVal value As tCNAE_ConsultaCnpjCompumateReceitaFederal)
        On Error Resume Next
        If UBound(pCNAESecundarios) <= 0 Then
            pCNAESecundarios = Nothing
            ReDim Preserve pCNAESecundarios(0)
        End If
        On Error GoTo 0
        ReDim Preserve pCNAESecundarios(UBound(pCNAESecundarios) + 1)
        pCNAESecundarios(UBound(pCNAESecundarios) - 1) = value
    End Sub
    Property DataAlt() As String
        Get
            Return pDataAlt
        End Get
        Set(ByVal Value As String)
            pDataAlt = Value
        End Set
    End Property
    Property Mensagem() As String
        Get
            Return pMensagem
        End Get
        Set(ByVal Value As String)
            pMensagem = Value
        End Set
    End Property

    Property MensagemCompumate() As String
        Get
            Return pMensagemCompumate
        End Get
        Set(ByVal Value As String)
            pMensagemCompumate = Value
        End Set
    End Property

    Property ErroCompumate() As String
        Get
            Return pErroCompumate
        End Get
        Set(ByVal Value As String)
            pErroCompumate = Value
        End Set
    End Property
    ''' <summary>
    ''' Sends a GET with the SoNumeros result of the document appended to the service path. Any
    ''' exception while building or executing the request yields Nothing; other responses are
    ''' returned for the caller to check the status.
    ''' </summary>
    Private Function ConsultarPaginaCompumate(byDocumento As String) As RestResponse
        Dim response As RestResponse = Nothing
        Try
            Dim client As New RestClient("https://consulta.example/consultacnpj/consulta/" & PDV.glCommander.SoNumeros(byDocumento, ""))
            Dim reqi As New RestRequest("", Method.GET)
            response = client.Execute(reqi)
        Catch ex As Exception
            Return Nothing
        End Try
        Return response
    End Function

    ''' <summary>
    ''' Deserializes the body only for HTTP 200; a Nothing response or any other status gives
    ''' Nothing.
    ''' </summary>
    Private Function ProcessarJson(byCNPJ As String) As ReceitaRetornoConsultaCNPJ
        Dim oret As RestResponse = Nothing
        Dim retObj As ReceitaRetornoConsultaCNPJ = Nothing
        oret = ConsultarPaginaCompumate(byCNPJ)
        If oret IsNot Nothing AndAlso oret.StatusCode = Net.HttpStatusCode.OK Then
            retObj = JsonConvert.DeserializeObject(Of ReceitaRetornoConsultaCNPJ)(oret.Content)
        End If
        Return retObj
    End Function
    ''' <summary>
    ''' Returns a new instance; the instance it is called on is not filled. On failure the result
    ''' carries Mensagem, plus the service error fields when present; on success it is the object
    ''' built by ProcessarDadosJson, which stays Nothing if the JSON has no Estabelecimento or its
    ''' Cnpj cannot be read.
    ''' </summary>
    Public Function ConsultarCNPJ(byCNPJPesquisar As String) As ConsultaCNPJCompumateReceita
        Dim oResultado As New ConsultaCNPJCompumateReceita
        Dim erroString As String = ""
        Dim oJson As ReceitaRetornoConsultaCNPJ
        Dim sairor As Boolean

        ' Assigning the function's name sets its return variable, which is later passed ByRef to
        ' ProcessarDadosJson to receive the built object.
        ConsultarCNPJ = Nothing
        oJson = ProcessarJson(byCNPJPesquisar)
        If oJson Is Nothing Then
            erroString = ""
            sairor = True
        End If
        ' With errors suppressed, a Nothing oJson makes oJson.Erro raise; the error is only
        ' recorded in Err, and the Err.Number check below keeps sairor True.
        On Error Resume Next
        ' UCase makes the comparison case-insensitive, so "erro" or "Erro" also counts as a
        ' service-reported failure.
        If UCase(oJson.Erro) = "ERRO" Then
            oResultado.ErroCompumate = oJson.Erro
            oResultado.MensagemCompumate = oJson.Mensagem
            sairor = True
        End If
        If Err.Number > 0 Then sairor = True
        On Error GoTo 0

        If sairor Then
            ' Joins a fixed line, erroString and the service message on separate lines; the
            ' service message is empty when the failure came from the HTTP or parsing step.
            oResultado.Mensagem = "Não foi possível pesquisar este documento!" & vbNewLine & erroString & vbNewLine & oResultado.MensagemCompumate
            ConsultarCNPJ = oResultado
            Exit Function
        End If

        ' Through ByRef, ProcessarDadosJson replaces the Nothing in the return variable with a
        ' newly built instance.
        ProcessarDadosJson(ConsultarCNPJ, oJson)

        oResultado = ConsultarCNPJ
        Exit Function
    End Function

    ''' <summary>
    ''' Reads every field from the deserialized object into locals, normalizes them, and only then
    ''' creates a fresh instance into byConsultaCNPJ and copies the locals across. Errors are
    ''' suppressed only inside the explicit On Error Resume Next blocks; elsewhere an error raises
    ''' to the caller before the result is created.
    ''' </summary>
    Private Sub ProcessarDadosJson(ByRef byConsultaCNPJ As ConsultaCNPJCompumateReceita, byJsonObj As ReceitaRetornoConsultaCNPJ)
        On Error Resume Next
        ' A missing Estabelecimento ends here, leaving the caller's variable Nothing.
        If IsNothing(byJsonObj.Estabelecimento) Then Exit Sub

        Dim sVal As String
        Dim vetEst() As String
        Dim data As Date
        Dim i As Integer

        Dim r_CNPJ As String
        Dim r_descSituacao As String
        Dim r_MotivoSituacao As String
        Dim r_Pais As Integer = 0
        Dim r_PaisDesc As String
        Dim r_Endereco As String
        Dim r_Bairro As String
        Dim r_Cidade As String
        Dim r_Complemento As String
        Dim r_Email As String
        Dim r_Estado As String
        Dim r_MatrizFilial As String
        Dim r_NomeFantasia As String
        Dim r_Numero As String
        Dim r_SituacaoEspecial As String
        Dim r_DataSituacaoEspecial As String
        Dim r_Tel1 As String
        Dim r_Tel2 As String
        Dim r_Fax As String
        Dim r_Telefone1 As String
        Dim r_Telefone2 As String
        Dim r_Cep As String
        Dim r_DtInicio As String
        Dim r_DtSituacao As String
        Dim r_DtAlt As String = ""
        Dim r_RazaoSocial As String
        Dim r_CapitalSocial As Decimal
        Dim r_PorteEmpresa As String
        Dim r_EnteFederativo As String
        Dim r_CNAEPri As tCNAE_ConsultaCnpjCompumateReceitaFederal

        Dim r_CNAESec() As tCNAE_ConsultaCnpjCompumateReceitaFederal
        Dim r_SimplesOpcaoMei As String
        Dim r_SimplesDataOpcaoMei As String
        Dim r_SimplesDataExclusaoMei As String
        Dim r_SimplesOpcaoSimples As String
        Dim r_SimplesDataOpcaoSimples As String
        Dim r_SimplesDataExclusaoSimples As String
        Dim r_Socios() As tSocio_ConsultaCnpjCompumateReceitaFederal
        Dim vetCNAE() As String


        r_CNPJ = byJsonObj.Estabelecimento.Cnpj

        ' A failed read of the CNPJ also aborts without building the result; error handling is
        ' switched off again before exiting.
        If Err.Number > 0 Then
            On Error GoTo 0
            Exit Sub
        End If
        On Error GoTo 0

        ' Produces the 00.000.000/0000-00 mask; see Compumate_FormatarCNPJ.
        r_CNPJ = Compumate_FormatarCNPJ(r_CNPJ)

        r_descSituacao = byJsonObj.Estabelecimento.SituacaoCadastral.Descricao
        r_MotivoSituacao = byJsonObj.Estabelecimento.MotivoSituacaoCadastral.Descricao

        ' The code is converted to Integer through r_Pais; a code equal to 0 replaces the
        ' description with BRASIL.
        sVal = byJsonObj.Estabelecimento.Pais.Codigo
        r_Pais = sVal
        r_PaisDesc = byJsonObj.Estabelecimento.Pais.Descricao
        If r_Pais = 0 Then r_PaisDesc = "BRASIL"

        ' Street type and name are trimmed separately and joined with one space; the outer Trim
        ' removes that space when either part is empty.
        r_Endereco = Trim(byJsonObj.Estabelecimento.TipoLogradouro)
        r_Endereco = r_Endereco & " " & Trim(byJsonObj.Estabelecimento.Logradouro)
        r_Endereco = Trim(r_Endereco)

        r_Bairro = byJsonObj.Estabelecimento.Bairro
        r_Cidade = byJsonObj.Estabelecimento.Municipio.Descricao
        r_Complemento = byJsonObj.Estabelecimento.Complemento
        r_Email = LCase(byJsonObj.Estabelecimento.CorreioEletronico)
        r_Estado = byJsonObj.Estabelecimento.Uf
        r_MatrizFilial = byJsonObj.Estabelecimento.IdentificadorMatrizFilial.Descricao
        r_NomeFantasia = byJsonObj.Estabelecimento.NomeFantasia
        r_Numero = byJsonObj.Estabelecimento.Numero
        r_SituacaoEspecial = byJsonObj.Estabelecimento.SituacaoEspecial
        r_DataSituacaoEspecial = byJsonObj.Estabelecimento.DataSituacaoEspecial

        ' Scratch outputs for FormataTelefone's ByRef DDD and number; they are overwritten on each
        ' call and not stored. Only each call's formatted return value is kept.
        r_Telefone1 = ""
        r_Telefone2 = ""
        ' DDD and number are concatenated so FormataTelefone can split them again by length.
        r_Tel1 = byJsonObj.Estabelecimento.Ddd1 & byJsonObj.Estabelecimento.Telefone1
        r_Tel1 = FormataTelefone(r_Tel1, r_Telefone1, r_Telefone2)
        r_Tel2 = byJsonObj.Estabelecimento.Ddd2 & byJsonObj.Estabelecimento.Telefone2
        r_Tel2 = FormataTelefone(r_Tel2, r_Telefone1, r_Telefone2)
        r_Fax = byJsonObj.Estabelecimento.DddFax & byJsonObj.Estabelecimento.Fax
        r_Fax = FormataTelefone(r_Fax, r_Telefone1, r_Telefone2)

        r_Cep = byJsonObj.Estabelecimento.Cep
        r_Cep = Json_FormatarCep(r_Cep)

        r_DtInicio = byJsonObj.Estabelecimento.DataInicioAtividade
        ' Only non-empty dates are reformatted from yyyymmdd to dd/mm/yyyy; an empty value stays
        ' empty.
        If r_DtInicio <> "" Then
            r_DtInicio = Json_FormatarData(r_DtInicio)
        End If
        r_DtSituacao = byJsonObj.Estabelecimento.DataSituacaoCadastral
        If r_DtSituacao <> "" Then
            r_DtSituacao = Json_FormatarData(r_DtSituacao)
        End If

        ' Parsed with day-month-year digit order by Json_StringToDate; the Date becomes text when
        ' it is assigned to DataAlt.
        sVal = byJsonObj.Estabelecimento.DataAlt
        data = Json_StringToDate(sVal)


        ' Company-level fields are each read in their own suppressed block, so a missing Empresa
        ' object blanks that one field instead of aborting.
        On Error Resume Next
        r_RazaoSocial = byJsonObj.Empresa.RazaoSocial
        If Err.Number > 0 Then r_RazaoSocial = ""
        On Error GoTo 0

        On Error Resume Next
        sVal = byJsonObj.Empresa.CapitalSocial
        ' Only the text before the first dot is kept, so "1500.00" becomes 1500. Any error, such
        ' as a missing Empresa or non-numeric text, leaves 0 because Err stays set until the
        ' check.
        vetEst = Split(sVal, ".", -1, CompareMethod.Text)
        r_CapitalSocial = vetEst(0)
        If Err.Number > 0 Then r_CapitalSocial = 0
        On Error GoTo 0

        On Error Resume Next
        r_PorteEmpresa = byJsonObj.Empresa.PorteDaEmpresa.Descricao
        If Err.Number > 0 Then r_PorteEmpresa = ""
        On Error GoTo 0

        On Error Resume Next
        r_EnteFederativo = byJsonObj.Empresa.EnteFederativoResponsavel
        If Err.Number > 0 Then r_EnteFederativo = ""
        On Error GoTo 0


        ' The primary CNAE description comes from the local TabelaCNAE lookup, not from the JSON.
        r_CNAEPri.Codigo = byJsonObj.Estabelecimento.CnaeFiscalPrincipal
        r_CNAEPri.Descricao = Compumate_RetornaCnaeNome(r_CNAEPri.Codigo)

        ' Starts with one empty slot, which becomes the trailing unused slot that the copy loop
        ' further down skips.
        ReDim r_CNAESec(0)

        sVal = byJsonObj.Estabelecimento.CnaeFiscalSecundaria


        If sVal <> "" Then
            ReDim r_CNAESec(0)
            ' The comma-separated codes are used as split, without trimming. For "A,B" the loop
            ' grows the array to three slots and fills indexes 0 and 1, leaving index 2 empty.
            vetCNAE = Split(sVal, ",", -1, CompareMethod.Text)
            For i = 0 To UBound(vetCNAE)
                ReDim Preserve r_CNAESec(UBound(r_CNAESec) + 1)
                r_CNAESec(i).Codigo = vetCNAE(i)
                r_CNAESec(i).Descricao = Compumate_RetornaCnaeNome(vetCNAE(i))
            Next
        End If

        On Error Resume Next
        r_SimplesOpcaoMei = byJsonObj.Simples.OpcaoPeloMei : If Err.Number > 0 Then r_SimplesOpcaoMei = ""
        On Error GoTo 0
        On Error Resume Next
        r_SimplesDataOpcaoMei = byJsonObj.Simples.DataOpcaoPeloMei : If Err.Number > 0 Then r_SimplesDataOpcaoMei = ""
        On Error GoTo 0
        On Error Resume Next
        r_SimplesDataExclusaoMei = byJsonObj.Simples.DataDeExclusaoDoSimplesFileTime : If Err.Number > 0 Then r_SimplesDataExclusaoMei = ""
        On Error GoTo 0
        If r_SimplesOpcaoMei = "S" And r_SimplesDataOpcaoMei = "" And r_SimplesDataExclusaoMei <> "" And r_SimplesDataExclusaoMei <> "0" Then
            r_SimplesDataOpcaoMei = "ERRO DE DATA"
            If Err.Number > 0 Then r_SimplesDataOpcaoMei = ""
            On Error GoTo 0
        End If

        On Error Resume Next
        r_SimplesOpcaoSimples = byJsonObj.Simples.OpcaoPeloSimples : If Err.Number > 0 Then r_SimplesOpcaoSimples = ""
        On Error GoTo 0
        On Error Resume Next
        r_SimplesDataOpcaoSimples = byJsonObj.Simples.DataOpcaoPeloSimples : If Err.Number > 0 Then r_SimplesDataOpcaoSimples = ""
        On Error GoTo 0
        On Error Resume Next
        r_SimplesDataExclusaoSimples = byJsonObj.Simples.DataDeExclusaoDoSimplesFileTime : If Err.Number > 0 Then r_SimplesDataExclusaoSimples = ""
        On Error GoTo 0
        If r_SimplesOpcaoSimples = "S" And r_SimplesDataOpcaoSimples = "" And r_SimplesDataExclusaoSimples <> "" And r_SimplesDataExclusaoSimples <> "0" Then
            r_SimplesDataOpcaoSimples = "ERRO DE DATA"
            If Err.Number > 0 Then r_SimplesDataOpcaoSimples = ""
            On Error GoTo 0
        End If

        ' Same one-spare-slot layout as the CNAE array: n partners give n+1 slots with the last
        ' one empty.
        ReDim r_Socios(0)
        If Not IsNothing(byJsonObj.Socios) Then
            If Not IsDBNull(byJsonObj.Socios) Then
                If byJsonObj.Socios.Count > 0 Then
                    For i = 0 To byJsonObj.Socios.Count - 1
                        ReDim Preserve r_Socios(UBound(r_Socios) + 1)
                        r_Socios(i).DataEntradaSociedade = Json_FormatarData(byJsonObj.Socios(i).DataEntradaSociedade)
                        r_Socios(i).Documento = byJsonObj.Socios(i).CnpjCpfSocio
                        r_Socios(i).FaixaEtaria = byJsonObj.Socios(i).FaixaEtaria.Descricao
                        r_Socios(i).IdentificadorDeSocio = byJsonObj.Socios(i).IdentificadorDeSocio.Descricao
                        r_Socios(i).Nome = byJsonObj.Socios(i).NomeDoSocio
                        ' Same country rule as for the establishment: a code converting to 0 is
                        ' shown as BRASIL. r_Pais is reused here as scratch after r_PaisDesc has
                        ' already been set.
                        sVal = byJsonObj.Socios(i).Pais.Codigo
                        r_Pais = sVal
                        r_Socios(i).Pais = byJsonObj.Socios(i).Pais.Descricao
                        If r_Pais = 0 Then r_Socios(i).Pais = "BRASIL"
                        r_Socios(i).Qualificacao = byJsonObj.Socios(i).QualificacaoDoSocio.Descricao
                        r_Socios(i).RepresentanteLegalDocumento = byJsonObj.Socios(i).RepresentanteLegal
                        r_Socios(i).RepresentanteLegalNome = byJsonObj.Socios(i).NomeDoRepresentante
                        r_Socios(i).RepresentanteLegalQualificacao = byJsonObj.Socios(i).QualificacaoDoRepresentanteLegal.Descricao
                    Next
                End If
            End If
        End If
        ' The result object is created only after all reads above have finished, so an error
        ' raised earlier leaves the caller's variable Nothing.
        byConsultaCNPJ = New ConsultaCNPJCompumateReceita

        byConsultaCNPJ.Ativa = r_descSituacao
        byConsultaCNPJ.Bairro = r_Bairro
        byConsultaCNPJ.CapitalSocial = r_CapitalSocial
        byConsultaCNPJ.CEP = r_Cep
        byConsultaCNPJ.Cidade = r_Cidade
        byConsultaCNPJ.CNAEPrincipal = r_CNAEPri
        byConsultaCNPJ.CNPJ = r_CNPJ
        byConsultaCNPJ.Complemento = r_Complemento
        ' data is a Date assigned to a String property, so it is stored as text in the current
        ' culture's date format.
        byConsultaCNPJ.DataAlt = data
        byConsultaCNPJ.DataInicioAtividade = r_DtInicio
        byConsultaCNPJ.DataSituacaoCadastral = r_DtSituacao
        byConsultaCNPJ.DataSituacaoEspecial = r_DataSituacaoEspecial
        byConsultaCNPJ.Email = r_Email
        byConsultaCNPJ.Endereco = r_Endereco
        byConsultaCNPJ.EnteFederativo = r_EnteFederativo
        byConsultaCNPJ.Estado = r_Estado
        byConsultaCNPJ.Fax = r_Fax
        byConsultaCNPJ.MatrizFilial = r_MatrizFilial
        byConsultaCNPJ.MotivoSituacaoCadastral = r_MotivoSituacao
        byConsultaCNPJ.NomeFantasia = r_NomeFantasia
        byConsultaCNPJ.Numero = r_Numero
        byConsultaCNPJ.Pais = r_PaisDesc
        byConsultaCNPJ.PorteEmpresa = r_PorteEmpresa
        byConsultaCNPJ.RazaoSocial = r_RazaoSocial
        byConsultaCNPJ.SituacaoEspecial = r_SituacaoEspecial
        byConsultaCNPJ.Telefone1 = r_Tel1
        byConsultaCNPJ.Telefone2 = r_Tel2

        On Error Resume Next
        ' HasElements is True even for the lone empty slot (UBound 0), but the loop then runs from
        ' 0 to -1 and adds nothing; otherwise UBound-1 stops before the trailing slot.
        If HasElements(r_Socios) Then
            For i = 0 To UBound(r_Socios) - 1
                byConsultaCNPJ.Socio_ADD(r_Socios(i))
            Next
        End If
        ' Errors during copying are only printed to debug output; partners copied before the error
        ' remain.
        If Err.Number > 0 Then Debug.Print("Erro no vetor de sócios")
        On Error GoTo 0

        On Error Resume Next
        If HasElements(r_CNAESec) Then
            For i = 0 To UBound(r_CNAESec) - 1
                byConsultaCNPJ.CNAESecundario_ADD(r_CNAESec(i))
            Next
        End If
        If Err.Number > 0 Then Debug.Print("Erro no vetor de CNAE Secundario")
        On Error GoTo 0

        Exit Sub
    End Sub

    Private Function Compumate_MatrizFilial_byCnpj(CNPJ As String) As String
        Dim vet() As String
        Dim vet2() As String
        vet = Split(CNPJ, "-", -1, CompareMethod.Text)
        vet2 = Split(vet(0), "/", -1, CompareMethod.Text)
        Compumate_MatrizFilial_byCnpj = vet2(1)
        If IsNumeric(Compumate_MatrizFilial_byCnpj) Then
            If CInt(Compumate_MatrizFilial_byCnpj) = 1 Then
                Compumate_MatrizFilial_byCnpj = "MATRIZ"
            Else
                Compumate_MatrizFilial_byCnpj = "FILIAL"
            End If
        Else
            Compumate_MatrizFilial_byCnpj = "NÃO ENCONTRADO"
        End If
    End Function

    ''' <summary>
    ''' Applies a 14-digit mask to the SoNumeros result; Format treats the text as a number, so a
    ''' dropped leading zero is padded back. Example: 12345678000190 becomes 12.345.678/0001-90.
    ''' </summary>
    Private Function Compumate_FormatarCNPJ(byDocumento As String) As String
        Dim oret As String
        oret = PDV.glCommander.SoNumeros(byDocumento, "")
        oret = Format(oret, "00\.000\.000\/0000-00")
        Return oret
    End Function
    ''' <summary>
    ''' Looks up the description in TabelaCNAE by exact code, doubling single quotes so the code
    ''' stays inside the SQL literal; no matching row gives "CNAE Não Encontrado".
    ''' </summary>
    Private Function Compumate_RetornaCnaeNome(byCodigo As String) As String
        Dim oret As String
        Dim r As New Recordset
        r.OpenService("select Descricao from TabelaCNAE where codigo = '" & Replace(byCodigo, "'", "''") & "' ", "TabelaCNAE", "GERAL", False, True, 0)
        If Not r.EOF Then
            oret = r.Fields("Descricao")
        Else
            oret = "CNAE Não Encontrado"
        End If
        Return oret
    End Function
    ''' <summary>
    ''' Rearranges characters 7-8, 5-6 and 1-4 of the SoNumeros result, so a yyyymmdd value becomes
    ''' dd/mm/yyyy.
    ''' </summary>
    Private Function Json_FormatarData(byData As String) As String
        Dim dataret As String
        dataret = PDV.glCommander.SoNumeros(byData, "")
        dataret = Mid(dataret, 7, 2) & "/" & Mid(dataret, 5, 2) & "/" & Mid(dataret, 1, 4)
        Return dataret
    End Function
    ''' <summary>
    ''' First five characters, a dash, then the last three: 12345678 becomes 12345-678.
    ''' </summary>
    Private Function Json_FormatarCep(byCep As String) As String
        Dim dataret As String
        dataret = PDV.glCommander.SoNumeros(byCep, "")
        dataret = Mid(dataret, 1, 5) & "-" & Right(dataret, 3)
        Return dataret
    End Function


    ''' <summary>
    ''' Builds a Date from a string whose digits read day, month, year, with an optional time after
    ''' "T". Hour, minute and second stay 0 when there is no "T".
    ''' </summary>
    Private Function Json_StringToDate(byData As String) As Date

        Dim data_ano As Integer
        Dim data_mes As Integer
        Dim data_dia As Integer
        Dim data_hora As Integer
        Dim data_min As Integer
        Dim data_seg As Integer

        Dim data_string As String
        Dim data_vet() As String

        Dim temTime As Boolean = False

        data_string = byData

        ' For a value like dd-mm-yyyyThh:mm:ss.fff, the part after "T" is split on colons, and
        ' Left(...,2) keeps only the whole seconds, dropping any fraction or suffix.
        data_vet = Split(data_string, "T", -1, CompareMethod.Text)
        If data_vet.Count > 1 Then
            data_vet = Split(data_vet(1), ":", -1, CompareMethod.Text)
            data_hora = data_vet(0)
            data_min = data_vet(1)
            data_seg = Left(data_vet(2), 2)
        End If

        ' All digits of the original string are kept, including the time digits, but only the
        ' first eight are read below, so the date part must come first.
        data_string = PDV.glCommander.SoNumeros(data_string, "")

        data_ano = Mid(data_string, 5, 4)
        data_mes = Mid(data_string, 3, 2)
        data_dia = Mid(data_string, 1, 2)

        ' DateSerial and TimeSerial are joined as text and converted back to Date on return, so
        ' the result depends on the current culture's date format.
        Json_StringToDate = CStr(DateSerial(data_ano, data_mes, data_dia)) & " " & CStr(TimeSerial(data_hora, data_min, data_seg))
    End Function

    ''' <summary>
    ''' False when UBound raises (the error is suppressed and the result keeps its default False) or
    ''' returns -1; True for any allocated array, including one holding a single empty slot.
    ''' </summary>
    Function HasElements(Arr) As Boolean
        On Error Resume Next
        HasElements = IsNumeric(UBound(Arr))
        If UBound(Arr) = -1 Then HasElements = False
        On Error GoTo 0
    End Function


    ''' <summary>
    ''' Normalizes a phone string to "(DD) NNNN-NNNN" or "(DD) NNNNN-NNNN" and also hands back the
    ''' DDD and number separately through the ByRef arguments. Numbers starting with 0800 are
    ''' returned as plain digits with an empty DDD.
    ''' </summary>
    Function FormataTelefone(byTelefoneOriginal As String, ByRef retDDD As String, ByRef retTelefone As String) As String
        retDDD = ""
        retTelefone = ""
        byTelefoneOriginal = PDV.glCommander.SoNumeros(byTelefoneOriginal, "")
        If Len(byTelefoneOriginal) > 0 Then
            If InStr(1, byTelefoneOriginal, "0800", vbTextCompare) = 1 Then
                retDDD = ""
                retTelefone = byTelefoneOriginal
                FormataTelefone = retTelefone
                Exit Function
            End If

            ' 12 or 13 digits are treated as carrying a prefix: a leading 0 drops one digit,
            ' anything else drops two, and the rest is formatted recursively. Example:
            ' 5511987654321 loses "55" and continues as 11987654321.
            If (Len(byTelefoneOriginal) = 12 Or Len(byTelefoneOriginal) = 13) Then
                If Left(byTelefoneOriginal, 1) = "0" Then
                    byTelefoneOriginal = Right(byTelefoneOriginal, Len(byTelefoneOriginal) - 1)
                    byTelefoneOriginal = FormataTelefone(byTelefoneOriginal, retDDD, retTelefone)
                Else
                    byTelefoneOriginal = Right(byTelefoneOriginal, Len(byTelefoneOriginal) - 2)
                    byTelefoneOriginal = FormataTelefone(byTelefoneOriginal, retDDD, retTelefone)
                End If
            End If
            ' Strips the parentheses, space and dash that a recursive call added, and CDbl drops
            ' leading zeros, so the length test below sees only significant digits.
            byTelefoneOriginal = CDbl(PDV.glCommander.SoNumeros(byTelefoneOriginal, ""))

            ' 10 or 11 digits split into a two-digit DDD and the rest; any other length keeps all
            ' digits as the number, with DDD "00".
            If Len(byTelefoneOriginal) = 11 Or Len(byTelefoneOriginal) = 10 Then
                retTelefone = Mid(byTelefoneOriginal, 3)
                retDDD = Mid(byTelefoneOriginal, 1, 2)
            Else
                retTelefone = byTelefoneOriginal
                retDDD = "00"
            End If


            ' An 8-digit number starting with 8 or 9 gets a leading 9 and a 5-4 split: 87654321
            ' becomes 98765-4321. Other 8-digit numbers split 4-4, 9-digit ones split 5-4, and
            ' other lengths get no dash.
            If Len(retTelefone) = 8 Then
                If Left(retTelefone, 1) = 8 Or Left(retTelefone, 1) = 9 Then
                    retTelefone = "9" & retTelefone
                    retTelefone = Mid(retTelefone, 1, 5) & "-" & Mid(retTelefone, 6)
                Else
                    retTelefone = Mid(retTelefone, 1, 4) & "-" & Mid(retTelefone, 5)
                End If
            Else
                If Len(retTelefone) = 9 Then
                    retTelefone = Mid(retTelefone, 1, 5) & "-" & Mid(retTelefone, 6)
                End If
            End If
            ' End to end, 1187654321 gives DDD 11 and number 98765-4321, returned as "(11)
            ' 98765-4321".
            FormataTelefone = "(" & retDDD & ") " & retTelefone
            Debug.Print(FormataTelefone)
        Else
            FormataTelefone = ""
        End If
    End Function

End Class
