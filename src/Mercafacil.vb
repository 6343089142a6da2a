' Sends the terminal's active operators from the local SQLite database to the Mercafacil operators
' API as JSON. EnviaOperadores reads the Operador table, builds a Mercafacil_OperadoresRequest and
' passes it to the generic Request. Request picks the endpoint from the shared Urls map by the
' request object's runtime type, can replace the host with a configured base address, posts with a
' token header and deserializes a 200 reply. Errors are caught and written to the PDV log rather
' than thrown.
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports Newtonsoft.Json
Imports RestSharp

Public Class Mercafacil
    Private ReadOnly fToken As String = ""
    Private ReadOnly fUsuario As String = ""
    Private ReadOnly fSenha As String = ""
    Private ReadOnly fUrl As String = ""
    ''' <summary>
    ''' Endpoint lookup keyed by the request class; only Mercafacil_OperadoresRequest is registered,
    ''' so it is the only request type that resolves to an address here.
    ''' </summary>
    Private Shared ReadOnly Urls As Dictionary(Of Type, String) = New Dictionary(Of Type, String) From {
        {GetType(Mercafacil_OperadoresRequest), "https://pdv-secure.mercafacil.com/api/v2/operators"}
    }
    Sub New(byToken As String, byUsuario As String, bySenha As String)
        fToken = byToken
        fUsuario = byUsuario
        fSenha = bySenha
        ' Read once, at construction; an empty entry keeps the address from Urls.
        fUrl = MyExtensions.BuscaEntradaPadraoSQLite(PDV.glCommander, "TerminalPDVMercafacilURL", SQLiteFunctions.dbGeralLite)
    End Sub
    ''' <summary>
    ''' Opens the product query and steps through it to EOF without reading any row; a failure is
    ''' logged with the current step label.
    ''' </summary>
    Sub EnviaProdutos()
        Dim lsFunction As String = ""
        Dim lsSQL As String = ""

        Dim lrTabela As SQLiteData.RecordsetSQLite = New SQLiteData.RecordsetSQLite()
        Try
            lsFunction = "Select Operadores"
            lsSQL = "SELECT Produto.Nome, --(SELECT Barra FROM ProdutoBarra WHERE ProdutoBarra.Produto = Produto.Codigo ORDER BY CASE WHEN ProdutoBarra.UnidadeBarra = Produto.Unidade THEN 1 ELSE 2 END ASC LIMIT 1) 
                        Produto.Unidade, produto
                        FROM Produto
                        --WHERE Produto.Codigo = 55"
            lrTabela.Open(lsSQL, SQLiteFunctions.dbGeralLite, True, 0, 10, 0)
            Do While Not lrTabela.EOF
                lrTabela.MoveNext()
            Loop
        Catch ex As Exception
            PDV.glCommander.GravarLog("Mercafacil - Erro envio produtos(" & lsFunction & ") " & ex.Message, True, "", "")
        End Try
    End Sub


    Sub EnviaOperadores()
        Dim lsFunction As String = ""
        Dim lsSQL As String = ""

        Dim lrTabela As SQLiteData.RecordsetSQLite = New SQLiteData.RecordsetSQLite()

        Dim loRequest As Mercafacil_OperadoresRequest = New Mercafacil_OperadoresRequest()
        Dim loOperador As Mercafacil_Operador = New Mercafacil_Operador()
        Try
            lsFunction = "Select Operadores"
            lsSQL = "SELECT Operador.Codigo, Operador.Nome
                        FROM Operador
                        WHERE Operador.Inativo = 0"
            lrTabela.Open(lsSQL, SQLiteFunctions.dbGeralLite, True, 0, 10, 0)
            lsFunction = "Montando JSON"
            Do While Not lrTabela.EOF
                ' A new object is needed for each row because the list holds references; reusing
                ' one instance would leave every entry showing the last row.
                loOperador = New Mercafacil_Operador()
                loOperador.id = CStr(lrTabela("Codigo"))
                loOperador.name = CStr(lrTabela("Nome"))
                ' Fields with no source column are sent as empty strings rather than left out, so
                ' each operator carries all five keys.
                loOperador.birth_date = ""
                loOperador.document_no = ""
                loOperador.gender = ""
                loRequest.operators.Add(loOperador)
                lrTabela.MoveNext()
            Loop
            lsFunction = "Chamando Request"
            ' The deserialized reply is discarded, so a failure shows up only in the log.
            Request(Of Mercafacil_OperadoresRequest, Mercafacil_Response)(loRequest)
        Catch ex As Exception
            PDV.glCommander.GravarLog("Mercafacil - Erro envio operadores " & ex.Message, True, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' TRequest's runtime type selects the URL and TResponse is the type the 200 body is parsed
    ''' into; the result is Nothing on any other status or on an exception.
    ''' </summary>
    Private Function Request(Of TRequest, TResponse)(ByVal byRegistroEnvio As TRequest) As TResponse
        Dim lsFunction As String = ""
        Dim lsUrl As String = ""
        Dim lsJson As String = ""
        Dim lxXml As Xml.XmlDocument = New Xml.XmlDocument()
        Try
            lsFunction = "Buscando link"
            lsUrl = BuscaUrl(byRegistroEnvio.GetType())
            ' TerminalPDVMercafacilURL, when set, names the service's address instead (a stand-in on this machine).
            If fUrl <> "" Then lsUrl = fUrl & New Uri(lsUrl).AbsolutePath

            lsFunction = "Envio/Retorno"

            Dim loRestClient As RestClient = New RestClient(lsUrl)
            Dim loPedidoRequest As RestRequest = New RestRequest(Method.POST)
            Dim loRestResponse As RestResponse = New RestResponse()


            lsFunction = "Montando JSON"
            lsJson = JsonConvert.SerializeObject(byRegistroEnvio)

            lsFunction = "Enviando JSON"
            loRestClient.ClientCertificates = New X509CertificateCollection()
            ' Authentication is the token header alone; the user and password passed to the
            ' constructor are not used in this request.
            loPedidoRequest.AddHeader("token", fToken)
            ' The JSON is attached as a raw body with its content type, so RestSharp sends the
            ' string as it is.
            loPedidoRequest.AddParameter("application/json; charset=utf-8", lsJson, ParameterType.RequestBody)
            loPedidoRequest.RequestFormat = DataFormat.Json
            loRestResponse = DirectCast(loRestClient.Execute(loPedidoRequest), RestResponse)


            lsFunction = ""

            lsFunction = "Tratando retorno JSON"
            ' Only status 200 counts as success; other 2xx codes such as 201 take the
            ' log-and-Nothing branch.
            If loRestResponse.StatusCode = HttpStatusCode.OK Then
                lsFunction = "Desserializando JSON"
                Return JsonConvert.DeserializeObject(Of TResponse)(loRestResponse.Content)
            Else
                PDV.glCommander.GravarLog("Mercafacil " & GetType(TRequest).ToString() & " - Problema com o retorno do Request", True, "", "")
                Return Nothing
            End If

        Catch ex As Exception
            PDV.glCommander.GravarLog("Mercafacil " & GetType(TRequest).ToString() & " - Erro envio request(" & lsFunction & ") " & ex.Message, True, "", "")
        End Try
        ' Reached only after a caught exception, since both branches of the If return.
        Return Nothing
    End Function

    ''' <summary>
    ''' The lookup matches the exact Type, so a subclass of a registered request class finds no
    ''' entry.
    ''' </summary>
    Private Function BuscaUrl(byTipo As Type) As String
        If Urls.ContainsKey(byTipo) Then
            Return Urls(byTipo)
        Else
            Return "Mercafacil - Não encontrado url para operação."
        End If
    End Function
End Class
''' <summary>
''' Serializes as {"operators":[...]}; the list is created up front so Add works right away.
''' </summary>
Public Class Mercafacil_OperadoresRequest
    Public Property operators As List(Of Mercafacil_Operador) = New List(Of Mercafacil_Operador)()
End Class
''' <summary>
''' Property names match the JSON keys of the reply, so deserialization binds them by name.
''' </summary>
Public Class Mercafacil_Response
    Public Property datetime As String
    Public Property msg As String
    Public Property requestId As String
    Public Property token As String
End Class
Public Class Mercafacil_Operador
    Public Property id As String
    Public Property name As String
    Public Property birth_date As String
    Public Property document_no As String
    Public Property gender As String
End Class
