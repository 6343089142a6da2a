' Parte do substituto do serviço central da retaguarda (<URL>/servico.svc): hospeda o contrato IServico do programa
' (src/DranolixServico) num ServiceHost WCF e roda o SQL recebido em arquivos SQLite, um por base da retaguarda.
Imports System.Data
Imports System.Data.SQLite
Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.ServiceModel
Imports System.Text.RegularExpressions
Imports System.Threading
Imports CaldaRio.DranolixServico

''' <summary>
''' Iniciar builds one shared Servico over the data folder and hosts it as a single WCF instance on
''' a BasicHttpBinding with raised size quotas and ten-minute timeouts; when the host closes or
''' faults, the cached SQLite connections are disposed, and the REST part starts once the host is
''' open. Main takes the port (default 8733) and folder (default "dados"), turns on call logging,
''' and then waits for Enter, or waits indefinitely when its input is redirected. Servico creates
''' any missing base file from an embedded seed script and keeps one connection per base with the
''' other bases attached. Every contract call passes through Atender, which checks the credentials,
''' runs the work under a single lock and turns any error into a FaultException. Reads translate the
''' SQL with TSQL.Traduzir and return a typed DataTable as gzipped XML with its schema; writes run
''' in one transaction and remember each answer under its Guid, base and SQL, so a repeated batch
''' gets the earlier answer without running again.
''' </summary>
Public Module Servidor

    ''' <summary>Abre o serviço em http://127.0.0.1:porta/servico.svc (e os REST de Rest.vb) sobre as bases da pasta (criadas da semente se faltarem).</summary>
    Public Function Iniciar(ByVal porta As Integer, ByVal pasta As String) As ServiceHost
        Dim vServico As New Servico(pasta)
        Dim vHost As New ServiceHost(vServico, New Uri("http://127.0.0.1:" & porta & "/servico.svc"))
        Dim vBind As New BasicHttpBinding()
        vBind.MaxReceivedMessageSize = Integer.MaxValue
        vBind.MaxBufferSize = Integer.MaxValue
        vBind.ReaderQuotas.MaxArrayLength = Integer.MaxValue
        vBind.ReaderQuotas.MaxStringContentLength = Integer.MaxValue
        vBind.ReaderQuotas.MaxBytesPerRead = Integer.MaxValue
        vBind.ReceiveTimeout = TimeSpan.FromMinutes(10)
        vBind.SendTimeout = TimeSpan.FromMinutes(10)
        vHost.AddServiceEndpoint(GetType(IServico), vBind, "")
        AddHandler vHost.Closed, Sub() vServico.Fechar()
        AddHandler vHost.Faulted, Sub() vServico.Fechar()
        vHost.Open()
        Rest.Iniciar(porta, Path.GetFullPath(pasta))
        Return vHost
    End Function

    ''' <summary>
    ''' Servidor.exe [porta] [pasta]: num terminal, roda até Enter (ou fim da entrada); com a entrada redirecionada
    ''' ou fechada (segundo plano, &lt; /dev/null) segue até ser terminado (SIGTERM).
    ''' </summary>
    Sub Main(ByVal args As String())
        Dim vPorta = If(args.Length > 0, CInt(args(0)), 8733)
        Dim vPasta = If(args.Length > 1, args(1), "dados")
        Servico.Registrar = True
        ' Com --terminal, aponta o CaldaRio deste usuário para este serviço e lhe dá a chave do terminal 1 da semente.
        If args.Contains("--terminal") Then
            SaveSetting("CaldaRio", "Conexao", "URL", "http://127.0.0.1:" & vPorta)
            SaveSetting("CaldaRio", "Registro", "Chave", "00000000-0000-0000-0000-000000000001")
        End If
        Dim vHost = Iniciar(vPorta, vPasta)
        Console.WriteLine("Servidor pronto em http://127.0.0.1:" & vPorta & "/servico.svc (bases em " & Path.GetFullPath(vPasta) & ")")
        If Console.IsInputRedirected Then
            Call New ManualResetEvent(False).WaitOne()
        Else
            Console.ReadLine()
        End If
        vHost.Close()
    End Sub

End Module

<ServiceBehavior(InstanceContextMode:=InstanceContextMode.Single, ConcurrencyMode:=ConcurrencyMode.Single, IncludeExceptionDetailInFaults:=True)>
Public Class Servico
    Implements IServico

    ' As credenciais que o programa manda em toda chamada (src/Service.vb glUsr/glPwd).
    Public Const Usuario As String = "DranolixAPP"
    Public Const Senha As String = "<SERVICE_PASSWORD>"
    Public Shared Registrar As Boolean = False

    Private ReadOnly fPasta As String
    Private ReadOnly fConexoes As New Dictionary(Of String, SQLiteConnection)(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly fLotes As New Dictionary(Of String, Long)   ' (Guid, base, SQL) dos lotes já rodados -> resposta
    Private ReadOnly fTrava As New Object

    Public Sub New(ByVal byPasta As String)
        fPasta = Path.GetFullPath(byPasta)
        Directory.CreateDirectory(fPasta)
        For Each vBase In TSQL.Bases
            If Not File.Exists(Arquivo(vBase)) Then CriarBase(vBase)
        Next
        ' A miniatura do produto 1 (ProdutoArquivo '1.png'), lida por ReadAllBytes em <TerminalPDVCaminhoPastaCompumateServidor>\sinc\ProdutoArquivo.
        Dim vMiniatura = Path.Combine(fPasta, "Compumate", "sinc", "ProdutoArquivo", "tn_1.png")
        If Not File.Exists(vMiniatura) Then
            Directory.CreateDirectory(Path.GetDirectoryName(vMiniatura))
            File.WriteAllBytes(vMiniatura, Convert.FromBase64String("iVBORw0KGgoAAAANSUhEUgAAAAEAAAABCAYAAAAfFcSJAAAADUlEQVR42mP8z8BQDwAEhQGAhKmMIQAAAABJRU5ErkJggg=="))
        End If
        IniciarSmartPOS()
        IniciarFilas()
    End Sub

    Private Function Arquivo(ByVal byBase As String) As String
        Return Path.Combine(fPasta, byBase & ".sqlite")
    End Function

    ''' <summary>Cria o arquivo da base rodando a semente Semente/BASE.sql (recurso embutido) num arquivo temporário.</summary>
    Private Sub CriarBase(ByVal byBase As String)
        Dim vTemp = Arquivo(byBase) & ".novo"
        If File.Exists(vTemp) Then File.Delete(vTemp)
        Dim vScript As String
        Using vLeitor As New StreamReader(GetType(Servico).Assembly.GetManifestResourceStream("Semente." & byBase & ".sql"), Text.Encoding.UTF8)
            vScript = vLeitor.ReadToEnd()
        End Using
        Using vConexao As New SQLiteConnection("Data Source=" & vTemp & ";Pooling=False")
            vConexao.Open()
            If Regex.Replace(vScript, "--[^\n]*", "").Trim <> "" Then
                Using vTransacao = vConexao.BeginTransaction(), vComando As New SQLiteCommand(vScript, vConexao, vTransacao)
                    vComando.ExecuteNonQuery()
                    vTransacao.Commit()
                End Using
            End If
        End Using
        File.Move(vTemp, Arquivo(byBase))
    End Sub

    ''' <summary>A conexão da base (main) com as outras cinco anexadas pelos seus nomes; uma por base, guardada.</summary>
    Private Function Conexao(ByVal byBase As String) As SQLiteConnection
        Dim vConexao As SQLiteConnection = Nothing
        If fConexoes.TryGetValue(byBase, vConexao) Then Return vConexao
        vConexao = New SQLiteConnection("Data Source=" & Arquivo(byBase) & ";Pooling=False")
        vConexao.Open()
        Using vComando As New SQLiteCommand("PRAGMA busy_timeout = 10000", vConexao)
            vComando.ExecuteNonQuery()
            For Each vOutra In TSQL.Bases.Where(Function(b) b <> byBase)
                vComando.CommandText = "ATTACH DATABASE @Arquivo AS " & vOutra
                vComando.Parameters.Clear()
                vComando.Parameters.AddWithValue("@Arquivo", Arquivo(vOutra))
                vComando.ExecuteNonQuery()
            Next
        End Using
        fConexoes(byBase) = vConexao
        Return vConexao
    End Function

    Public Sub Fechar()
        SyncLock fTrava
            For Each vConexao In fConexoes.Values
                vConexao.Dispose()
            Next
            fConexoes.Clear()
        End SyncLock
    End Sub

    Private Shared Function NomeBase(ByVal byBase As String) As String
        If String.IsNullOrWhiteSpace(byBase) Then Return "GERAL"
        Dim vNome = TSQL.Bases.FirstOrDefault(Function(b) String.Equals(b, byBase.Trim, StringComparison.OrdinalIgnoreCase))
        If vNome Is Nothing Then Throw New FaultException("Base de dados desconhecida: " & byBase)
        Return vNome
    End Function

    ''' <summary>Confere as credenciais, serializa o acesso e devolve qualquer erro como FaultException.</summary>
    Private Function Atender(Of T)(ByVal byUsuario As String, ByVal bySenha As String, ByVal byOperacao As String, ByVal bySql As String, ByVal byTrabalho As Func(Of T)) As T
        If byUsuario <> Usuario OrElse bySenha <> Senha Then
            Throw New FaultException("Usuário ou senha inválidos.")
        End If
        ' Each answer closes its connection: Mono's client would otherwise send a later call on a kept-alive
        ' connection that this host has dropped meanwhile, and wait for its timeout.
        Dim vResposta As New Channels.HttpResponseMessageProperty
        vResposta.Headers.Add("Connection", "close")
        OperationContext.Current.OutgoingMessageProperties(Channels.HttpResponseMessageProperty.Name) = vResposta
        SyncLock fTrava
            Try
                If Registrar Then Console.WriteLine(Now.ToString("HH:mm:ss", CultureInfo.InvariantCulture) & " " & byOperacao & ": " & Resumo(bySql))
                Return byTrabalho()
            Catch ex As FaultException
                Console.Error.WriteLine(byOperacao & " falhou: " & ex.Message)
                Throw
            Catch ex As Exception
                Console.Error.WriteLine(byOperacao & " falhou: " & ex.Message & " -- SQL: " & Resumo(bySql))
                Throw New FaultException(ex.Message)
            End Try
        End SyncLock
    End Function

    Private Shared Function Resumo(ByVal bySql As String) As String
        Dim s = Regex.Replace(If(bySql, ""), "\s+", " ").Trim
        Return If(s.Length > 300, s.Substring(0, 300) & "...", s)
    End Function

    ' ---- leitura ----

    ''' <summary>Roda a consulta e monta a tabela com tipos .NET tirados do tipo declarado da coluna (ou dos valores).</summary>
    Private Function Consultar(ByVal bySql As String, ByVal byBase As String, ByVal byTabela As String) As DataTable
        Dim vBase = NomeBase(byBase)
        Dim vBoleto = Procedimentos.CobrancaGerar(bySql, Conexao("GERAL"), fPasta)
        If vBoleto IsNot Nothing Then Return vBoleto
        Dim vTabela As New DataTable(If(String.IsNullOrEmpty(byTabela), "Tabela", byTabela))
        Dim vLinhas As New List(Of Object())
        Dim vTipos As String()
        Dim vVariaveis As New Dictionary(Of String, Object)
        Dim vSql = If(If(If(Procedimentos.RetornaIDTerminal(bySql, Conexao(vBase), vBase), Procedimentos.FidelizacaoCriarPontos(bySql, Conexao(vBase), vBase)), Procedimentos.Lote(bySql, Conexao(vBase), vBase, vVariaveis)), bySql)
        Using vComando As New SQLiteCommand(TSQL.Traduzir(vSql, vBase, Usuario), Conexao(vBase)), vLeitor = Parametros(vComando, vVariaveis).ExecuteReader()
            vTipos = Enumerable.Range(0, vLeitor.FieldCount).Select(Function(i) vLeitor.GetDataTypeName(i)).ToArray
            For i = 0 To vLeitor.FieldCount - 1
                Dim vNome = vLeitor.GetName(i), n = 1
                While vTabela.Columns.Contains(vNome) : vNome = vLeitor.GetName(i) & n : n += 1 : End While
                vTabela.Columns.Add(vNome)
            Next
            While vLeitor.Read()
                Dim vValores(vLeitor.FieldCount - 1) As Object
                For i = 0 To vLeitor.FieldCount - 1
                    Select Case vLeitor.GetFieldAffinity(i)
                        Case TypeAffinity.Int64 : vValores(i) = vLeitor.GetInt64(i)
                        Case TypeAffinity.Double : vValores(i) = vLeitor.GetDouble(i)
                        Case TypeAffinity.Text : vValores(i) = vLeitor.GetString(i)
                        Case TypeAffinity.Blob : vValores(i) = vLeitor.GetValue(i)
                        Case Else : vValores(i) = DBNull.Value
                    End Select
                Next
                vLinhas.Add(vValores)
            End While
        End Using
        For i = 0 To vTabela.Columns.Count - 1
            Dim vColuna = vTabela.Columns(i), k = i
            vColuna.DataType = TipoDaColuna(vTipos(k), vLinhas.Select(Function(l) l(k)))
            If vColuna.DataType Is GetType(DateTime) Then vColuna.DateTimeMode = DataSetDateTime.Unspecified
        Next
        For Each vValores In vLinhas
            vTabela.Rows.Add(vValores.Select(Function(v, i) Converter(v, vTabela.Columns(i).DataType)).ToArray)
        Next
        Return vTabela
    End Function

    Private Shared Function Parametros(ByVal byComando As SQLiteCommand, ByVal byVariaveis As Dictionary(Of String, Object)) As SQLiteCommand
        For Each v In byVariaveis
            byComando.Parameters.AddWithValue("@" & v.Key, v.Value)
        Next
        Return byComando
    End Function

    ''' <summary>Tipo .NET do tipo declarado no estilo do SQL Server; sem tipo declarado (expressão), o dos valores.</summary>
    Private Shared Function TipoDaColuna(ByVal byDeclarado As String, ByVal byValores As IEnumerable(Of Object)) As Type
        Dim d = Regex.Replace(If(byDeclarado, ""), "\(.*$", "").Trim.ToUpperInvariant
        Select Case d
            Case "TINYINT" : Return GetType(Byte)
            Case "SMALLINT" : Return GetType(Short)
            Case "INT" : Return GetType(Integer)
            Case "BIGINT", "INTEGER" : Return GetType(Long)
            Case "BIT" : Return GetType(Boolean)
            Case "FLOAT", "REAL", "DOUBLE" : Return GetType(Double)
            Case "MONEY", "SMALLMONEY", "DECIMAL", "NUMERIC" : Return GetType(Decimal)
            Case "DATETIME", "DATE", "SMALLDATETIME", "DATETIME2" : Return GetType(DateTime)
            Case "UNIQUEIDENTIFIER" : Return GetType(Guid)
            Case "CHAR", "VARCHAR", "NCHAR", "NVARCHAR", "TEXT", "NTEXT" : Return GetType(String)
            Case "BLOB", "IMAGE", "VARBINARY", "BINARY" : Return GetType(Byte())
        End Select
        Dim vNaoNulos = byValores.Where(Function(v) Not IsDBNull(v)).ToList
        ' Uma expressão (MIN(Data), ...) sobre datas gravadas 'yyyy/MM/dd HH:mm:ss.fff' é data, como no SQL Server.
        If vNaoNulos.Count > 0 AndAlso vNaoNulos.All(Function(v) TypeOf v Is String AndAlso Regex.IsMatch(CStr(v), "^\d{4}/\d{2}/\d{2} \d{2}:\d{2}:\d{2}\.\d{3}$")) Then Return GetType(DateTime)
        If vNaoNulos.Count = 0 OrElse vNaoNulos.Any(Function(v) TypeOf v Is String) Then Return GetType(String)
        If vNaoNulos.All(Function(v) TypeOf v Is Long) Then Return GetType(Long)
        If vNaoNulos.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Double) Then Return GetType(Double)
        Return GetType(Byte())
    End Function

    Private Shared ReadOnly FormatosData As String() = {"yyyy/MM/dd HH:mm:ss.FFFFFFF", "yyyy/MM/dd HH:mm:ss", "yyyy/MM/dd HH:mm", "yyyy/MM/dd",
                                                      "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss.FFFFFFF", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd",
                                                      "dd/MM/yyyy HH:mm:ss", "dd/MM/yyyy"}

    Private Shared Function Converter(ByVal byValor As Object, ByVal byTipo As Type) As Object
        If IsDBNull(byValor) OrElse byValor.GetType Is byTipo Then Return byValor
        Dim c = CultureInfo.InvariantCulture
        If byTipo Is GetType(DateTime) Then
            Dim vData As DateTime
            If TypeOf byValor Is String AndAlso (DateTime.TryParseExact(CStr(byValor).Trim, FormatosData, c, DateTimeStyles.None, vData) OrElse
                                                 DateTime.TryParse(CStr(byValor), c, DateTimeStyles.None, vData)) Then Return vData
            Throw New FormatException("Data inválida na base: '" & Convert.ToString(byValor, c) & "'")
        End If
        If byTipo Is GetType(Guid) Then Return New Guid(CStr(byValor))
        If byTipo Is GetType(Boolean) Then Return Convert.ToInt64(byValor, c) <> 0
        If byTipo Is GetType(String) Then Return Convert.ToString(byValor, c)
        If byTipo Is GetType(Byte()) Then Return If(TypeOf byValor Is String, Text.Encoding.UTF8.GetBytes(CStr(byValor)), byValor)
        If TypeOf byValor Is String AndAlso CStr(byValor).Trim = "" Then Return DBNull.Value
        If byTipo Is GetType(Decimal) AndAlso TypeOf byValor Is Double Then Return CDec(CDbl(byValor))
        Return Convert.ChangeType(byValor, byTipo, c)
    End Function

    Private Shared Function Compactar(ByVal byTabela As DataTable) As Byte()
        Using vMemoria As New MemoryStream
            Using vGZip As New GZipStream(vMemoria, CompressionMode.Compress, True)
                byTabela.WriteXml(vGZip, XmlWriteMode.WriteSchema)
            End Using
            Return vMemoria.ToArray
        End Using
    End Function

    ' ---- gravação ----

    ''' <summary>
    ''' Roda o lote numa transação. Com byComId, um @Controle no lote recebe o próximo Controle da tabela do INSERT
    ''' (sem @Controle, o rowid inserido) e é a resposta. O mesmo Guid com o mesmo SQL não roda de novo: dá a mesma resposta.
    ''' </summary>
    Private Function Gravar(ByVal byGuid As Guid, ByVal bySql As String, ByVal byBase As String, ByVal byComId As Boolean) As Long
        Dim vBase = NomeBase(byBase)
        Dim vChave = byGuid.ToString & ControlChars.Lf & vBase & ControlChars.Lf & bySql
        Dim vResposta As Long
        If byGuid <> Guid.Empty AndAlso fLotes.TryGetValue(vChave, vResposta) Then Return vResposta
        Dim vSql = TSQL.Traduzir(If(If(If(Procedimentos.Exclusao(bySql), Procedimentos.AcumulaCaldaRioMovimento(bySql)), Procedimentos.LMCCriaMovimento(bySql)), bySql), vBase, Usuario)
        Dim vConexao = Conexao(vBase)
        Using vTransacao = vConexao.BeginTransaction(), vComando As New SQLiteCommand(vSql, vConexao, vTransacao)
            If Regex.IsMatch(vSql, "@Controle\b", RegexOptions.IgnoreCase) Then
                Dim mTabela = Regex.Match(vSql, "\bINSERT\s+INTO\s+([\w.\[\]]+)", RegexOptions.IgnoreCase)
                If Not mTabela.Success Then Throw New FaultException("@Controle só é suportado num INSERT INTO.")
                ' Como a identidade do SQL Server, um número não volta: GERAL ControleDado guarda o maior dado por tabela.
                Dim vDados = If(vBase = "GERAL", "", "GERAL.") & "ControleDado"
                Using vProximo As New SQLiteCommand("CREATE TABLE IF NOT EXISTS " & vDados & " (Tabela TEXT PRIMARY KEY, Controle INTEGER);" &
                                                    " INSERT OR IGNORE INTO " & vDados & " VALUES (@Tabela, 0);" &
                                                    " UPDATE " & vDados & " SET Controle = MAX(Controle, IFNULL((SELECT MAX(Controle) FROM " & mTabela.Groups(1).Value & "), 0)) + 1 WHERE Tabela = @Tabela", vConexao, vTransacao)
                    Dim vTabela = Regex.Replace(mTabela.Groups(1).Value, "^main\.", "", RegexOptions.IgnoreCase)
                    vProximo.Parameters.AddWithValue("@Tabela", (If(vTabela.Contains("."), "", vBase & ".") & vTabela).ToUpperInvariant)
                    vProximo.ExecuteNonQuery()
                    vProximo.CommandText = "SELECT Controle FROM " & vDados & " WHERE Tabela = @Tabela"
                    vResposta = Convert.ToInt64(vProximo.ExecuteScalar())
                End Using
                vComando.Parameters.AddWithValue("@Controle", vResposta)
                vComando.ExecuteNonQuery()
            Else
                vComando.ExecuteNonQuery()
                vResposta = If(byComId, vConexao.LastInsertRowId, 0)
            End If
            vTransacao.Commit()
        End Using
        If byGuid <> Guid.Empty Then fLotes(vChave) = vResposta
        Return vResposta
    End Function

    ''' <summary>Caminho Windows do servidor (C:\x\y, \\maquina\pasta\x) -> arquivo sob a pasta de dados.</summary>
    Private Function CaminhoLocal(ByVal byCaminho As String) As String
        Dim vRelativo = Regex.Replace(If(byCaminho, ""), "^(?:[A-Za-z]:|\\\\[^\\/]+\\[^\\/]+)?[\\/]*", "")
        Dim vPartes = vRelativo.Split({"\"c, "/"c}, StringSplitOptions.RemoveEmptyEntries)
        If vPartes.Length = 0 OrElse vPartes.Any(Function(p) p = "..") Then Throw New FaultException("Caminho inválido: " & byCaminho)
        Return Path.Combine({fPasta}.Concat(vPartes).ToArray)
    End Function

    ' ---- o contrato ----

    Public Function OpenClient(userName As String, password As String, bykey As Integer, byGuid As Guid, bySql As String, byTable As String, byDataBase As String, byTimeOut As Integer) As Byte() Implements IServico.OpenClient
        Return Atender(userName, password, "OpenClient " & byDataBase, bySql, Function() Compactar(Consultar(bySql, byDataBase, byTable)))
    End Function

    Public Function OpenClientPage(request As OpenClientPageRequest) As OpenClientPageResponse Implements IServico.OpenClientPage
        Return Atender(request.userName, request.password, "OpenClientPage " & request.byDataBase, request.bySql,
                       Function()
                           Dim vTabela = Consultar(request.bySql, request.byDataBase, request.byTable)
                           Dim vTotal = vTabela.Rows.Count
                           If request.byRows > 0 Then
                               Dim vInicio = (Math.Max(request.byPage, 1) - 1) * request.byRows
                               For i = vTotal - 1 To 0 Step -1
                                   If i < vInicio OrElse i >= vInicio + request.byRows Then vTabela.Rows.RemoveAt(i)
                               Next
                           End If
                           Return New OpenClientPageResponse(Compactar(vTabela), vTotal)
                       End Function)
    End Function

    Public Sub ExecuteClient(userName As String, password As String, bykey As Integer, byGuid As Guid, bySql As String, byTable As String, byDataBase As String, byTimeOut As Integer) Implements IServico.ExecuteClient
        Atender(userName, password, "ExecuteClient " & byDataBase, bySql, Function() Gravar(byGuid, bySql, byDataBase, False))
    End Sub

    Public Function ExecuteClientID(userName As String, password As String, bykey As Integer, byGuid As Guid, bySql As String, byTable As String, byDataBase As String, byTimeOut As Integer) As Long Implements IServico.ExecuteClientID
        Return Atender(userName, password, "ExecuteClientID " & byDataBase, bySql, Function() Gravar(byGuid, bySql, byDataBase, True))
    End Function

    Public Function ReadAllBytes(userName As String, password As String, path As String) As Byte() Implements IServico.ReadAllBytes
        Return Atender(userName, password, "ReadAllBytes", path,
                       Function()
                           Dim vArquivo = CaminhoLocal(path)
                           If Not File.Exists(vArquivo) Then Throw New FaultException("Arquivo não encontrado: " & path)
                           Return File.ReadAllBytes(vArquivo)
                       End Function)
    End Function

    ' Operações que o programa não chama.
    Private Shared Function NaoDisponivel(ByVal byOperacao As String) As FaultException
        Return New FaultException(byOperacao & " não está disponível no substituto do serviço central.")
    End Function

    Public Function OpenServer(userName As String, password As String, bySql As String, byTabela As String) As Byte() Implements IServico.OpenServer
        Throw NaoDisponivel("OpenServer")
    End Function

    Public Sub PutServer(userName As String, password As String, byGuid As Guid, byKey As Integer, byRetorno() As Byte, byRowCount As Long) Implements IServico.PutServer
        Throw NaoDisponivel("PutServer")
    End Sub

    Public Sub ExecuteServer(userName As String, password As String, byComando As String) Implements IServico.ExecuteServer
        Throw NaoDisponivel("ExecuteServer")
    End Sub

    Public Sub WriteAllBytes(userName As String, password As String, path As String, bytes() As Byte) Implements IServico.WriteAllBytes
        Throw NaoDisponivel("WriteAllBytes")
    End Sub

    ' As formas Task do contrato (mesma Action) respondem pelas síncronas.
    Public Function OpenClientPageAsync(request As OpenClientPageRequest) As Task(Of OpenClientPageResponse) Implements IServico.OpenClientPageAsync
        Return Task.FromResult(OpenClientPage(request))
    End Function

    Public Function OpenClientAsync(userName As String, password As String, bykey As Integer, byGuid As Guid, bySql As String, byTable As String, byDataBase As String, byTimeOut As Integer) As Task(Of Byte()) Implements IServico.OpenClientAsync
        Return Task.FromResult(OpenClient(userName, password, bykey, byGuid, bySql, byTable, byDataBase, byTimeOut))
    End Function

    Public Function ExecuteClientAsync(userName As String, password As String, bykey As Integer, byGuid As Guid, bySql As String, byTable As String, byDataBase As String, byTimeOut As Integer) As Task Implements IServico.ExecuteClientAsync
        ExecuteClient(userName, password, bykey, byGuid, bySql, byTable, byDataBase, byTimeOut)
        Return Task.CompletedTask
    End Function

    Public Function ExecuteClientIDAsync(userName As String, password As String, bykey As Integer, byGuid As Guid, bySql As String, byTable As String, byDataBase As String, byTimeOut As Integer) As Task(Of Long) Implements IServico.ExecuteClientIDAsync
        Return Task.FromResult(ExecuteClientID(userName, password, bykey, byGuid, bySql, byTable, byDataBase, byTimeOut))
    End Function

    Public Function OpenServerAsync(userName As String, password As String, bySql As String, byTabela As String) As Task(Of Byte()) Implements IServico.OpenServerAsync
        Return Task.FromResult(OpenServer(userName, password, bySql, byTabela))
    End Function

    Public Function PutServerAsync(userName As String, password As String, byGuid As Guid, byKey As Integer, byRetorno() As Byte, byRowCount As Long) As Task Implements IServico.PutServerAsync
        PutServer(userName, password, byGuid, byKey, byRetorno, byRowCount)
        Return Task.CompletedTask
    End Function

    Public Function ExecuteServerAsync(userName As String, password As String, byComando As String) As Task Implements IServico.ExecuteServerAsync
        ExecuteServer(userName, password, byComando)
        Return Task.CompletedTask
    End Function

    Public Function WriteAllBytesAsync(userName As String, password As String, path As String, bytes() As Byte) As Task Implements IServico.WriteAllBytesAsync
        WriteAllBytes(userName, password, path, bytes)
        Return Task.CompletedTask
    End Function

    Public Function ReadAllBytesAsync(userName As String, password As String, path As String) As Task(Of Byte()) Implements IServico.ReadAllBytesAsync
        Return Task.FromResult(ReadAllBytes(userName, password, path))
    End Function

End Class
