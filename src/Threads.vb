Imports System.Data.SQLite

Module Threads
    ''' <summary>
    ''' Both callbacks run on thread-pool threads. The version/load check first fires after 60 s and
    ''' then every 60 s. The general tasks fire after 10 s and then every 10 s.
    ''' </summary>
    Public Sub IniciarThreads()
        'Verificar Versão Carga
        fDelegateVerificarVersao = AddressOf fVerificarVersaoCarga.Processar
        fTimerVerificarVersao = New System.Threading.Timer(fDelegateVerificarVersao, Nothing, 60000, 60000)

        'Verificar Geral
        fDelegateGeral = AddressOf fVerificarGeral.Processar
        fTimerGeral = New System.Threading.Timer(fDelegateGeral, Nothing, 10000, 10000)
    End Sub
    ''' <summary>
    ''' A worker that is running gets 1 (pause requested). An idle one is marked 2 (paused) at once.
    ''' </summary>
    Public Sub PausarThreads()
        If fVerificarVersaoCarga.pbRodando = True Then
            fVerificarVersaoCarga.pbPausarThread = 1 '1 - pausar
        Else
            fVerificarVersaoCarga.pbPausarThread = 2 '2 - pausada
        End If

        If fVerificarGeral.pbRodando = True Then
            fVerificarGeral.pbPausarThread = 1 '1 - pausar
        Else
            fVerificarGeral.pbPausarThread = 2 '2 - pausada
        End If
    End Sub
    ''' <summary>
    ''' True only when both workers report 2, so a caller can poll this after PausarThreads.
    ''' </summary>
    Public Function ThreadsPausadas() As Boolean
        ThreadsPausadas = False
        If fVerificarVersaoCarga.pbPausarThread = 2 Then
            If fVerificarGeral.pbPausarThread = 2 Then
                Return True
            End If
        End If
    End Function
    ''' <summary>
    ''' Sets both back to 0 whatever state they reached, including a pause not yet acknowledged.
    ''' </summary>
    Public Sub ContinuarThreads()
        fVerificarVersaoCarga.pbPausarThread = 0 '0 - nada
        fVerificarGeral.pbPausarThread = 0 '0 - nada
    End Sub

    ''' <summary>
    ''' S at the sale screen: the upload's round now, on the caller's thread; skipped while the
    ''' timer's round runs or the workers are paused.
    ''' </summary>
    Public Sub ProcessarThreadGeral()
        fVerificarGeral.Processar(Nothing)
    End Sub

    ''' <summary>
    ''' The timers are kept in module fields so they stay referenced and keep firing. The workers
    ''' exist before their timers start, so the sale screen can pause them or run one at any time.
    ''' </summary>
    Private fDelegateVerificarVersao As System.Threading.TimerCallback
    Private fTimerVerificarVersao As System.Threading.Timer
    Private fVerificarVersaoCarga As New VerificarVersaoCarga

    Private fDelegateGeral As System.Threading.TimerCallback
    Private fTimerGeral As System.Threading.Timer
    Private fVerificarGeral As New ThreadsSerializadas
End Module

''' <summary>
''' A worker driven by one of the timers of IniciarThreads. pbPausarThread: 0 run, 1 pause asked,
''' 2 paused (see PausarThreads).
''' </summary>
Public MustInherit Class ThreadPausavel
    Public pbRodando As Boolean
    Public pbPausarThread As Integer

    Public Sub Processar(state As Object)
        If pbRodando Then Exit Sub
        If pbPausarThread <> 0 Then
            pbPausarThread = 2
            Exit Sub
        End If
        pbRodando = True
        Try
            Executar()
        Catch ex As Exception
            glCommander.GravarLog(Me.GetType().Name & ": " & ex.Message, True, "", "")
        Finally
            If pbPausarThread = 1 Then pbPausarThread = 2
            pbRodando = False
        End Try
    End Sub

    Protected MustOverride Sub Executar()
End Class

''' <summary>
''' Every 60 s: builds the new PDV<n>.SQlite when the back office released a newer carga version;
''' the sale screen switches to it at IniciarVenda (ConectarBaseMaisRecente).
''' </summary>
Public Class VerificarVersaoCarga
    Inherits ThreadPausavel

    Protected Overrides Sub Executar()
        CriarBaseSQliteGeral()
    End Sub
End Class

''' <summary>
''' Every 10 s: sends the terminal's pending sales, TEF and cash records to the back office
''' (CUPOMSMART), then transmits again the NFC-e still pending. A sale is pending while its
''' ECFStatus is between 1 and 9 (0 is the sale still open) and is marked sent with ECFStatus + 10,
''' which frmNFCeManutencao's Ressincronizar takes back; the other records are pending while
''' StatusSincronizacao is 0 or null and are marked 1, as the TEF code of PDV.12 marks them.
''' Each record goes as one batch that replaces its rows on the back office, so a record sent
''' twice stays one; the round stops at the first batch the service refuses and the rest waits
''' for the next round.
''' </summary>
Public Class ThreadsSerializadas
    Inherits ThreadPausavel

    ''' <summary>
    ''' The records marked with StatusSincronizacao, each with the tables sent with it (key Controle).
    ''' </summary>
    Private Shared ReadOnly fRegistros As String()() = {
        New String() {"MovimentoNFe", "NFE"},
        New String() {"TEFTransacao"},
        New String() {"Autenticacao"},
        New String() {"FechamentoCaixaResumo"},
        New String() {"Impressao"}}

    Protected Overrides Sub Executar()
        ' A connection of this thread, as the sale screen keeps using dbCupomLite meanwhile.
        Dim vpDb As New ConnectionSQLite
        vpDb.DataSource = dbCupomLite.DataSource
        vpDb.OpenThread()
        Try
            If EnviarMovimentos(vpDb) AndAlso EnviarRegistros(vpDb) Then RetransmitirNFCe(vpDb)
        Finally
            vpDb.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Each pending sale with its items, payments, instalments, texts, taxes, bags and cancelled
    ''' items; False when the service refused one.
    ''' </summary>
    Private Function EnviarMovimentos(ByVal byDb As ConnectionSQLite) As Boolean
        Dim vpMovimentos = Ler(byDb, "SELECT Controle, ECFStatus FROM Movimento WHERE ECFStatus BETWEEN @De AND @Ate", 1, 9)
        Do While Not vpMovimentos.EOF
            Dim vpControle As String = vpMovimentos("Controle").ToString
            Dim vpLote As New System.Text.StringBuilder

            Dim vpItens = Ler(byDb, "SELECT Controle FROM MovimentoItem WHERE ItemControle = @Controle", vpControle)
            Do While Not vpItens.EOF
                Replicar(vpLote, byDb, "MovimentoItemTributo", "ControleDoItem", vpItens("Controle").ToString)
                vpItens.MoveNext()
            Loop
            Replicar(vpLote, byDb, "Movimento", "Controle", vpControle)
            For Each vpTabela In {"MovimentoItem", "MovimentoCondicaoPgto", "MovimentoParcelas", "MovimentoTexto", "MovimentoTributo"}
                Replicar(vpLote, byDb, vpTabela, "ItemControle", vpControle)
            Next
            Replicar(vpLote, byDb, "MovimentoSacola", "MovimentoControle", vpControle)
            Replicar(vpLote, byDb, "MovimentoItemExcluido", "ControleOrigem", vpControle)

            If Not ExecuteService(vpLote.ToString, "CUPOMSMART", Guid.NewGuid, False, False) Then Return False
            ' Only the status that was sent is marked; a sale changed meanwhile goes again.
            Gravar(byDb, "UPDATE Movimento SET ECFStatus = ECFStatus + 10 WHERE Controle = @Controle AND ECFStatus = @ECFStatus", vpControle, vpMovimentos("ECFStatus"))
            vpMovimentos.MoveNext()
        Loop
        Return True
    End Function

    ''' <summary>
    ''' The pending rows of each record of fRegistros; False when the service refused one.
    ''' </summary>
    Private Function EnviarRegistros(ByVal byDb As ConnectionSQLite) As Boolean
        For Each vpTabelas In fRegistros
            Dim vpPendentes = Ler(byDb, "SELECT Controle FROM " & vpTabelas(0) & " WHERE IFNULL(StatusSincronizacao, 0) = @Status", 0)
            Do While Not vpPendentes.EOF
                Dim vpControle As String = vpPendentes("Controle").ToString
                Dim vpLote As New System.Text.StringBuilder
                For Each vpTabela In vpTabelas
                    Replicar(vpLote, byDb, vpTabela, "Controle", vpControle)
                Next
                If Not ExecuteService(vpLote.ToString, "CUPOMSMART", Guid.NewGuid, False, False) Then Return False
                Gravar(byDb, "UPDATE " & vpTabelas(0) & " SET StatusSincronizacao = 1 WHERE Controle = @Controle", vpControle)
                vpPendentes.MoveNext()
            Loop
        Next
        Return True
    End Function

    ''' <summary>
    ''' The terminal's NFC-e generated and not yet authorized (Status 8) or issued in contingency
    ''' and not yet sent (Status 0) go to NFCeGera again, as FecharCupom sends them.
    ''' </summary>
    Private Sub RetransmitirNFCe(ByVal byDb As ConnectionSQLite)
        Dim vpNotas = Ler(byDb, "SELECT Controle FROM MovimentoNFe WHERE Status IN (@Gerada, @Contingencia) AND Terminal = @Terminal ORDER BY NotaNFE", 8, 0, glCodigoTerminal)
        Do While Not vpNotas.EOF
            Dim vpNFCeGera As New NFCeGera
            vpNFCeGera.ProcessarNFEModoSincrono(vpNotas("Controle").ToString, byDb, dbGeralLite, glEmContingencia)
            vpNotas.MoveNext()
        Loop
    End Sub

    ''' <summary>
    ''' Adds to byLote the T-SQL that replaces, on the back office, the rows of byTabela whose
    ''' byColuna is byValor with the local ones.
    ''' </summary>
    Private Sub Replicar(ByVal byLote As System.Text.StringBuilder, ByVal byDb As ConnectionSQLite, ByVal byTabela As String, ByVal byColuna As String, ByVal byValor As String)
        Dim vpLinhas = Ler(byDb, "SELECT * FROM " & byTabela & " WHERE " & byColuna & " = @Valor", byValor)
        byLote.Append("DELETE FROM " & byTabela & " WHERE " & byColuna & " = '" & Replace(byValor, "'", "''") & "';" & vbCrLf)
        Do While Not vpLinhas.EOF
            vpLinhas.EndAdd()
            byLote.Append("INSERT INTO " & byTabela & " " & vpLinhas.Insert() & ";" & vbCrLf)
            vpLinhas.MoveNext()
        Loop
    End Sub

    ''' <summary>
    ''' The rows of bySql, whose parameters (@Name, in order of appearance) take byValores.
    ''' </summary>
    Private Function Ler(ByVal byDb As ConnectionSQLite, ByVal bySql As String, ParamArray byValores() As Object) As RecordsetSQLite
        Dim vpTabela As New DataTable
        Using vpAdaptador As New SQLiteDataAdapter(Parametrizar(byDb, bySql, byValores))
            vpAdaptador.Fill(vpTabela)
        End Using
        Dim vpRs As New RecordsetSQLite
        vpRs.DataTable = vpTabela
        Return vpRs
    End Function

    Private Sub Gravar(ByVal byDb As ConnectionSQLite, ByVal bySql As String, ParamArray byValores() As Object)
        Using vpCmd = Parametrizar(byDb, bySql, byValores)
            vpCmd.ExecuteNonQuery()
        End Using
    End Sub

    Private Function Parametrizar(ByVal byDb As ConnectionSQLite, ByVal bySql As String, ByVal byValores() As Object) As SQLiteCommand
        Dim vpCmd As New SQLiteCommand(bySql, byDb.NetConnection)
        Dim vpNomes = System.Text.RegularExpressions.Regex.Matches(bySql, "@\w+")
        For i = 0 To byValores.Length - 1
            vpCmd.Parameters.AddWithValue(vpNomes(i).Value, byValores(i))
        Next
        Return vpCmd
    End Function
End Class
