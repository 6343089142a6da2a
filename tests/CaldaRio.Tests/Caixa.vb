Imports CaldaRio.SQLiteFunctions

''' <summary>
''' A terminal logged in as operator 1, as frmLogin.Login leaves it: the bases of one carga from
''' the stand-in back office (made once per run and copied into each test's folder), CUPOM, the
''' operator and the terminal's configuration. The back office is not running.
''' </summary>
Public Class Caixa
    Implements IDisposable

    Private Shared fModelo As String
    Public ReadOnly Pasta As PastaTemporaria

    Public Sub New()
        ' As Basico.main: under Mono the service's synchronous calls stall on the forms' context.
        System.Windows.Forms.WindowsFormsSynchronizationContext.AutoInstall = False
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        If fModelo Is Nothing Then
            Using vpPasta As New PastaTemporaria(), vpRetaguarda As New Retaguarda(), vpMensagens As New FecharMensagens()
                glListaPrecoCarga = 0
                CriarBaseSQlite(True)
                vpPasta.FecharBases()
                fModelo = Path.Combine(Path.GetTempPath(), "CaldaRio.Carga." & Guid.NewGuid.ToString("N"))
                Directory.CreateDirectory(fModelo)
                For Each vpArquivo In Directory.GetFiles(vpPasta.Pasta)
                    File.Copy(vpArquivo, Path.Combine(fModelo, Path.GetFileName(vpArquivo)))
                Next
            End Using
        End If
        Pasta = New PastaTemporaria()
        For Each vpArquivo In Directory.GetFiles(fModelo)
            File.Copy(vpArquivo, Path.Combine(Pasta.Pasta, Path.GetFileName(vpArquivo)))
        Next
        glON = False
        CriarBaseSQlite(False)
        Dim vpMsg As String = ""
        If Not ConectarBaseMaisRecente(vpMsg) Then Throw New InvalidOperationException(vpMsg)
        If Not Basico.ValidaOperador("1", "1") Then Throw New InvalidOperationException("ValidaOperador")
        PDV.glCommander.Operador = PDV.glCodigoOperador
        If Not PDV.CarregaConfiguracaoECF() OrElse Not PDV.CarregaConfiguracaoTerminal() Then Throw New InvalidOperationException("Terminal")
    End Sub

    ''' <summary>
    ''' The sale screen's default instance: TimerLoad, on from the designer, prepares it on its first
    ''' tick of the message loop, as after the login.
    ''' </summary>
    Public Function Tela() As CaldaRio.frmFrenteDeCaixaNova
        Dim vpTela = CaldaRio.My.MyProject.Forms.frmFrenteDeCaixaNova
        Do While vpTela.TimerLoad.Enabled
            System.Windows.Forms.Application.DoEvents()
        Loop
        Return vpTela
    End Function

    ''' <summary>A query on the terminal's CUPOM base.</summary>
    Public Shared Function Ler(ByVal bySql As String) As SQLiteData.RecordsetSQLite
        Dim vpRs As New SQLiteData.RecordsetSQLite
        vpRs.Open(bySql, dbCupomLite, True, 0, 10, 0)
        Return vpRs
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The background workers a test started (Threads.IniciarThreads, which the next sale's start
        ' lets run) stop with it, once a round under way ends, so they don't upload into later tests.
        For Each vpNome In {"fTimerGeral", "fTimerVerificarVersao"}
            Dim vpCampo = GetType(CaldaRio.Threads).GetField(vpNome, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static)
            Dim vpTimer = CType(vpCampo.GetValue(Nothing), Threading.Timer), vpFim As New Threading.ManualResetEvent(False)
            If vpTimer IsNot Nothing AndAlso vpTimer.Dispose(vpFim) Then vpFim.WaitOne(30000)
            vpCampo.SetValue(Nothing, Nothing)
        Next
        ' Not paused, as the login leaves them.
        CaldaRio.Threads.ContinuarThreads()
        Pasta.Dispose()
    End Sub
End Class
