Imports System.Windows.Forms

''' <summary>
''' The sale screen's key dispatcher (frmFrenteDeCaixaNova.ProcessaEvento) and the help's
''' (frmTeclasAtalho.ProcessaEvento), on the default instance of the sale screen.
''' </summary>
Public Class TeclasTestes

    ''' <summary>
    ''' This always returns My.Forms' default instance; each test sets it to Nothing in Finally, so
    ''' the next access builds a fresh screen with no flags left over from the previous test.
    ''' </summary>
    Private ReadOnly Property Venda As CaldaRio.frmFrenteDeCaixaNova
        Get
            ' The designer enables TimerLoad, which would load the screen in the first message loop
            ' (a dialog's); the screen is used here without being shown.
            CaldaRio.My.MyProject.Forms.frmFrenteDeCaixaNova.TimerLoad.Stop()
            ' Because every use passes through this getter, TimerLoad is stopped again on each
            ' fresh instance as well.
            Return CaldaRio.My.MyProject.Forms.frmFrenteDeCaixaNova
        End Get
    End Property

    <Fact>
    Public Sub GMarcaGeladoParaOProximoItem()
        Using vpCaixa As New Caixa()
            Try
                ' The screen is never shown, so the assertions read pbGelado and the label
                ' straight from the instance that ProcessaEvento changed.
                Venda.ProcessaEvento(Keys.G)

                Assert.True(Venda.pbGelado)
                Assert.Equal("Gelado/Acréscimo", Venda.lbl.Text)
            Finally
                ' This runs in Finally so that a failed assertion still discards the default
                ' instance and its state.
                CaldaRio.My.MyProject.Forms.frmFrenteDeCaixaNova = Nothing
            End Try
        End Using
    End Sub

    ' C opens the calculator: a number and = keeps the number; a lone comma is 0, so , + 3 = gives 3.
    <Fact>
    Public Sub CAbreACalculadora()
        ' Both readings are taken inside the calculator's handler while ProcessaEvento(Keys.C)
        ' waits on that dialog, so they are asserted only after it returns.
        Dim vpVisor As New List(Of String)
        Using vpCaixa As New Caixa(), vpCalculadora As New Responder(Of CaldaRio.frmCalculadora)(Sub(vpForm)
                                                                                                     vpForm.cmd5.PerformClick()
                                                                                                     vpForm.cmdResultado.PerformClick()
                                                                                                     vpVisor.Add(vpForm.TextBox1.Text)
                                                                                                     ' The comma right after a result must start a new
                                                                                                     ' operand: had it been appended to 5, the sum would
                                                                                                     ' be 8, not the expected 3.
                                                                                                     vpForm.cmdVirgula.PerformClick()
                                                                                                     vpForm.cmdSoma.PerformClick()
                                                                                                     vpForm.cmd3.PerformClick()
                                                                                                     vpForm.cmdResultado.PerformClick()
                                                                                                     vpVisor.Add(vpForm.TextBox1.Text)
                                                                                                 End Sub)
            Try
                Venda.ProcessaEvento(Keys.C)

                ' If the Responder never found the calculator, the list stays empty and this
                ' comparison fails.
                Assert.Equal({"5", "3"}, vpVisor.ToArray())
            Finally
                CaldaRio.My.MyProject.Forms.frmFrenteDeCaixaNova = Nothing
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub F3AbreAGavetaPelaImpressoraComSenha()
        Using vpCaixa As New Caixa(), vpSenha As New ConfirmarSenha("1", "1")
            Try
                ' With TimerLoad stopped, the screen never loads its configuration by itself, so
                ' it is loaded here before F3 is sent.
                Venda.CarregaConfiguracoes()
                Venda.ProcessaEvento(Keys.F3)

                ' The spool files under the test's own folder are sorted by name, and only the
                ' first one is checked.
                Dim vpSpool = Directory.GetFiles(Path.Combine(vpCaixa.Pasta.Pasta, "spool")).OrderBy(Function(vpArquivo) vpArquivo).ToList()
                ' The drawer opens only after exactly one password prompt, answered with operator
                ' 1 and password 1.
                Assert.Equal(1, vpSenha.Vezes)
                ' The spooled file must hold exactly these three characters, read back with the
                ' same Default encoding.
                Assert.Equal(Chr(27) & "v" & Chr(140), File.ReadAllText(vpSpool(0), Text.Encoding.Default))
            Finally
                CaldaRio.My.MyProject.Forms.frmFrenteDeCaixaNova = Nothing
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub F1AbreAAjudaQuePassaATeclaATelaDeVenda()
        Using vpCaixa As New Caixa(), vpAjuda As New EscolherNaAjuda("119")
            Try
                Venda.ProcessaEvento(Keys.F1)

                ' Escolheu only proves the help was opened and answered; pbAlteracaoPreco proves
                ' the chosen key came back to the sale screen.
                Assert.True(vpAjuda.Escolheu)
                Assert.True(Venda.pbAlteracaoPreco)
            Finally
                CaldaRio.My.MyProject.Forms.frmFrenteDeCaixaNova = Nothing
            End Try
        End Using
    End Sub

End Class

''' <summary>
''' Answers the password dialog the program opens (frmLogin in mode 1, LogPedirSenha) with an
''' operator and password, counting how often it was asked.
''' </summary>
Public Class ConfirmarSenha
    Implements IDisposable

    ''' <summary>
    ''' The count goes up on every tick that finds a modal login, so a login still open on a later
    ''' tick, for example after a refused password, is counted again.
    ''' </summary>
    Public Vezes As Integer
    Private ReadOnly fOperador As String, fSenha As String
    Private WithEvents fTimer As New System.Windows.Forms.Timer With {.Interval = 200}

    Public Sub New(byOperador As String, bySenha As String)
        fOperador = byOperador
        fSenha = bySenha
        fTimer.Start()
    End Sub

    Private Sub fTimer_Tick(sender As Object, e As EventArgs) Handles fTimer.Tick
        ' ToList takes a snapshot because clicking OK can close the form and change OpenForms
        ' during the loop.
        For Each vpLogin In Application.OpenForms.OfType(Of CaldaRio.frmLogin).Where(Function(vpForm) vpForm.Modal).ToList()
            Vezes += 1
            vpLogin.txtOperador.Text = fOperador
            vpLogin.txtSenha.Text = fSenha
            vpLogin.cmdOK.PerformClick()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        fTimer.Dispose()
    End Sub
End Class

''' <summary>
''' Chooses a key in the help the program opens (frmTeclasAtalho), as its KeyDown or a button does.
''' </summary>
Public Class EscolherNaAjuda
    Implements IDisposable

    ''' <summary>
    ''' This is set on any tick that finds a modal help and is never reset.
    ''' </summary>
    Public Escolheu As Boolean
    Private ReadOnly fTecla As String
    Private WithEvents fTimer As New System.Windows.Forms.Timer With {.Interval = 200}

    Public Sub New(byTecla As String)
        fTecla = byTecla
        fTimer.Start()
    End Sub

    Private Sub fTimer_Tick(sender As Object, e As EventArgs) Handles fTimer.Tick
        ' As long as a modal help stays open, each tick sends fTecla to it again.
        For Each vpAjuda In Application.OpenForms.OfType(Of CaldaRio.frmTeclasAtalho).Where(Function(vpForm) vpForm.Modal).ToList()
            Escolheu = True
            vpAjuda.ProcessaEvento(fTecla)
        Next
    End Sub

    ''' <summary>
    ''' Disposing the timer stops it, so no help opened after the Using block is answered.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        fTimer.Dispose()
    End Sub
End Class
