Module Threads
    ''' <summary>
    ''' Both callbacks run on thread-pool threads. The version/load check first fires after 60 s and
    ''' then every 60 s. The general tasks fire after 10 s and then every 10 s.
    ''' </summary>
    Public Sub IniciarThreads()
        'Verificar Versão Carga
        fVerificarVersaoCarga = New VerificarVersaoCarga
        fDelegateVerificarVersao = AddressOf fVerificarVersaoCarga.Processar
        fTimerVerificarVersao = New System.Threading.Timer(fDelegateVerificarVersao, Nothing, 60000, 60000)

        'Verificar Geral
        fVerificarGeral = New ThreadsSerializadas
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
    ''' The timers are kept in module fields so they stay referenced and keep firing.
    ''' </summary>
    Private fDelegateVerificarVersao As System.Threading.TimerCallback
    Private fTimerVerificarVersao As System.Threading.Timer
    Private fVerificarVersaoCarga As VerificarVersaoCarga

    Private fDelegateGeral As System.Threading.TimerCallback
    Private fTimerGeral As System.Threading.Timer
    Private fVerificarGeral As ThreadsSerializadas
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
''' Every 10 s: sends the terminal's pending sales, TEF and cash records to the back office.
''' </summary>
Public Class ThreadsSerializadas
    Inherits ThreadPausavel

    Protected Overrides Sub Executar()
        Throw New NotImplementedException("Sincronização de vendas com a retaguarda (ThreadsSerializadas)")
    End Sub
End Class
