' Handles operator sign-in at the point of sale in two modes, chosen by pbModo before the form
' loads. Mode 0 is the startup login: it prepares folders, connects to the web service and the
' local SQLite bases, and opens the sales screen. Mode 1 is an authorization prompt over an open
' sale: it checks an operator for the operation in pbOperacao and reports the result through
' glOperadorValidado and glCodigoOperadorValidado. Credentials come from typing, from a
' 12-character badge typed into txtOperador, or from the serial barcode reader polled by
' TimerLeitorSerial, and all of these lead into ValidaLogin. In mode 1 the form takes the serial
' reader from frmFrenteDeCaixaNova on load, gives it back on close, and keeps the self-checkout
' pole's red light and siren on while it is open.
Option Explicit On

Imports TextBox.Net
Imports CentralDranolix.Net
Imports System
Imports System.IO
Imports System.Windows.Forms

Public Class frmLogin


    Declare Function SetForegroundWindow Lib "user32.dll" Alias _
                    "SetForegroundWindow" (ByVal hwnd As Long) As Long

    ''' <summary>
    ''' 0 means startup login and 1 means authorization over an open sale. It must be set before the
    ''' form is shown, because Load, validation and closing all branch on it.
    ''' </summary>
    Public pbModo As Byte
    ''' <summary>
    ''' The operation passed to Log.LogValidarOperador when validating in mode 1.
    ''' </summary>
    Public pbOperacao As String
    ''' <summary>
    ''' Last key code seen by KeyDown. txtSenha_LostFocus validates only when it is 13 (Enter), and
    ''' the focus handlers reset it to 0.
    ''' </summary>
    Dim fTecla As Long


    Private fSistemaAtivo As Boolean = False


    ''' <summary>
    ''' Mode 0 has no sales screen behind it yet, so cancelling quits the application. Mode 1 only
    ''' closes the prompt and does not change glOperadorValidado.
    ''' </summary>
    Private Sub cmdFechar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFechar.Click
        If pbModo = 0 Then Application.Exit()
        If pbModo = 1 Then Me.Close()
    End Sub

    ''' <summary>
    ''' Puts the cursor in the operator box when it can take input, otherwise in the password box,
    ''' which is the only field shown during the badge-then-password step.
    ''' </summary>
    Private Sub frmLogin_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        If txtOperador.Enabled Then
            If txtOperador.Visible Then
                txtOperador.Focus()
            Else
                txtSenha.Focus()
            End If
        Else
            txtSenha.Focus()
        End If
    End Sub

    Private Sub frmLogin_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

        MyBase.Dispose()

        ' The EOF check avoids reading the serial reader flag when the terminal table has no
        ' current row.
        If pbModo = 0 Then
            If Not glTblPDVTerminal.EOF Then
                If glCommander.ValNull(glTblPDVTerminal("UsarLeitorBarrasSerial"), 0) = 1 Then LeitorSerial.IniciaLeitor()
            End If
        Else

            ' Mode 1 undoes what Load switched on: the pole light and siren go off, and serial
            ' reading passes from this form's timer back to the sales screen's timer.
            PosteSelfCheckout.PosteDesligaVermelho()
            PosteSelfCheckout.PosteDesligarSirene()

            TimerLeitorSerial.Enabled = False

            If glCommander.ValNull(glTblPDVTerminal("UsarLeitorBarrasSerial"), 0) = 1 Then
                TimerLeitorSerial.Enabled = False
                frmFrenteDeCaixaNova.LeitorSerialTimer.Enabled = True
            End If


        End If


    End Sub

    ''' <summary>
    ''' Up and Enter move focus between controls, except while a TextBoxEx has focus. Escape closes
    ''' the form in both modes, so in mode 0 it does not call Application.Exit as cmdFechar does.
    ''' </summary>
    Private Sub frmLogin_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        fTecla = e.KeyCode
        If e.KeyCode = Keys.Up Then
            If TypeOf Me.ActiveControl Is TextBoxEx Then

            Else
                setPosUp()
            End If
        End If

        If e.KeyCode = Keys.Enter Then
            If TypeOf Me.ActiveControl Is TextBoxEx Then

            Else
                setPosDown()
            End If
        End If

        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If

        ' Key code 123 is F12. With a debugger attached in mode 0, it fills in operator 1 and
        ' password "1" and logs in at once.
        If Debugger.IsAttached And pbModo = 0 Then
            If fTecla = 123 Then
                txtOperador.Text = 1
                txtSenha.Text = "1"
                Login(False)
            End If
        End If

    End Sub

    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        '=================================================================
        ' aguardar ao IniciarPDV

        If Not fSistemaAtivo Then
            fSistemaAtivo = True
        End If
        '=================================================================

        If pbModo = 0 Then
            ' A second running copy shows the message, and End stops it before any folder or file
            ' is touched.
            If PrevInstance() Then
                MsgBox("Aplicativo da PDV já está em execução.", MsgBoxStyle.Critical, "Dranolix PDV")
                End
            End If

            ' The data root is fixed. The log, PDV and SQlite subfolders are created under it,
            ' plus a log folder beside the executable.
            glCommander.Path = "c:\DranolixCaldaRio"

            ' início de check para arquvios de log---------------------------------------

            If Not (System.IO.Directory.Exists(glCommander.Path)) Then
                System.IO.Directory.CreateDirectory(glCommander.Path)
            End If


            If Not (System.IO.Directory.Exists(glCommander.Path & "\log")) Then
                System.IO.Directory.CreateDirectory(glCommander.Path & "\log")
            End If

            If Not (System.IO.Directory.Exists(My.Application.Info.DirectoryPath & "\log")) Then
                System.IO.Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\log")
            End If

            If Not (System.IO.Directory.Exists(glCommander.Path & "\PDV")) Then
                System.IO.Directory.CreateDirectory(glCommander.Path & "\PDV")
            End If

            If Not (System.IO.Directory.Exists(glCommander.Path & "\SQlite")) Then
                System.IO.Directory.CreateDirectory(glCommander.Path & "\SQlite")
            End If

            ' Overwrites InstallPath.txt (append is False) with the executable's folder on every
            ' startup login.
            Dim myWriter As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(glCommander.Path & "\InstallPath.txt", False)
            myWriter.WriteLine(My.Application.Info.DirectoryPath)
            myWriter.Close()

            ' Prefills both fields from per-user values read with GetSetting. Missing values give
            ' empty strings.
            txtOperador.Text = GetSetting("Dranolix", "CaldaRio", "OperadorSugestao", "")
            txtSenha.Text = GetSetting("Dranolix", "CaldaRio", "SenhaSugestao", "")

        End If


        If pbModo = 1 Then
            ' When a scanned badge must be followed by a password, the password box is hidden and
            ' a waiting label is shown until a badge arrives.
            If glOperadorSolicitarSenhaAoBiparBarra Then
                lblAguardandoCodigoDeBarras.Visible = True
                txtSenha.Visible = False
            End If

            ' Takes serial reading away from the sales screen so that scans reach this form's
            ' timer. FormClosed hands it back.
            If glCommander.ValNull(glTblPDVTerminal("UsarLeitorBarrasSerial"), 0) = 1 Then
                frmFrenteDeCaixaNova.LeitorSerialTimer.Enabled = False
                TimerLeitorSerial.Enabled = True
            End If

            PosteSelfCheckout.PosteLigaVermelho()
            PosteSelfCheckout.PosteLigarSirene()

        End If

    End Sub

    ''' <summary>
    ''' Counts running processes with this process's name. With only this copy, the array has one
    ''' element, UBound is 0 and the result is False; a second copy makes UBound 1.
    ''' </summary>
    Function PrevInstance() As Boolean
        PrevInstance = UBound(System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)) > 0
    End Function

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        'Coloquei aqui dentro do botão para o enter não fazer nada =]

        ValidaLogin()

    End Sub

    ''' <summary>
    ''' Common entry point for the OK button, Enter in the password box and badge scans;
    ''' byOrigemBarraOperador is True only for scans. Mode 0 runs the full Login, while mode 1
    ''' checks the operator against pbOperacao.
    ''' </summary>
    Private Sub ValidaLogin(Optional ByVal byOrigemBarraOperador As Boolean = False)

        If Me.pbModo = 0 Then
            Login(byOrigemBarraOperador)
        End If
        If pbModo = 1 Then
            ' A non-numeric code cannot go through CLng, so the user is sent back to retype it.
            If Not IsNumeric(txtOperador.Text) Then
                If txtOperador.Visible Then
                    txtOperador.Focus()
                Else
                    txtSenha.Focus()
                End If
            Else

                If Log.LogValidarOperador(Me.pbOperacao, CLng(txtOperador.Text), txtSenha.Text) = True Then
                    glCodigoOperadorValidado = CLng(txtOperador.Text)
                    glOperadorValidado = True
                    ' Two-step badge check. A passing scan still leaves glOperadorValidado False,
                    ' hides the code and asks for the password. Pressing Enter in txtSenha then
                    ' calls this again with False, with txtOperador still holding the scanned
                    ' code, and that success closes the form.
                    If byOrigemBarraOperador And glOperadorSolicitarSenhaAoBiparBarra Then
                        glOperadorValidado = False
                        lblAguardandoCodigoDeBarras.Visible = False
                        txtOperador.Visible = False
                        txtSenha.Visible = True
                        txtSenha.Text = ""
                        txtSenha.Focus()
                    Else
                        Me.Close()
                    End If
                Else
                    glOperadorValidado = False
                    If txtOperador.Visible Then
                        txtOperador.Focus()
                    Else
                        txtSenha.Focus()
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Startup sequence in which each step relies on the one before: connection settings, service
    ''' URL, terminal lookup, local SQLite bases, operator check, ECF and terminal configuration,
    ''' then the sales screen. Setup failures open frmCaminho so the paths can be corrected before
    ''' another try.
    ''' </summary>
    Public Sub Login(ByVal byOrigemBarraOperador As Boolean)


        Dim mySQL As String
        Dim rst As New Recordset
        Dim dbCentral As New Connection
        Dim pMsgErr As String

        ' The local SQLite connections are closed before the connection settings and bases are
        ' reloaded below, so a retry starts from closed handles.
        dbCupomLite.Close()
        dbGeralLite.Close()
        dbLocalLite.Close()
        pMsgErr = ""
        If Not glCommander.CarregarConexao(pMsgErr) Then
            glCommander.GravarLog("Não foi possível CARREGAR CONEXÃO.", False)
            frmCaminho.ShowDialog()
            Exit Sub
        End If

        If glCommander.URL = "" Then
            frmCaminho.ShowDialog()
            Exit Sub
        End If

        Try
            Service.CarregarURL(glCommander.URL & "/servico.svc")

        Catch e As Exception
            MsgBox("Não foi possível carregar URL: " & e.Message, MsgBoxStyle.Information)
            frmCaminho.ShowDialog()
            Exit Sub
        End Try


        ' glON stays False unless the service returns a terminal row for this machine's registry
        ' key. CriarBaseSQlite and the billing notice receive it. Single quotes in the key are
        ' doubled so the key stays a single SQL literal.
        glON = False
        Dim chaveRegistro = BuscarRegistro()
        mySQL = "select PDVTerminal.Codigo, Filial.UF, PDVTerminal.Filial, PDVTerminal.ListaPreco from PDVTerminal inner join CRP0001.DBO.FILIAL as Filial on PDVTerminal.Filial = Filial.Codigo where ChaveRegistro = '" & Replace(chaveRegistro, "'", "''") & "'"

        ' If OpenService fails, this block is skipped and login continues with glON False. Only an
        ' empty result stops the login, showing the key in an editable InputBox so it can be
        ' copied into the terminal register.
        If rst.OpenService(mySQL, "PDVTerminal", "Geral", False, True, 10) Then
            If rst.EOF Then
                InputBox("Chave de registro não encontrada no cadastro de terminal." & vbCrLf & _
                         "Cadastre um terminal e informe a chave de registro abaixo.", "ATENÇÃO", chaveRegistro)
                Exit Sub
            Else
                glUFCarga = rst.Fields("UF")
                glListaPrecoCarga = rst.Fields("ListaPreco")
                glFilialCarga = rst.Fields("Filial")
                glCodigoTerminal = rst.Fields("Codigo")
                RodarScriptAjustaEstrutura()
                glON = True
            End If
        End If

        ' The label is shown and the form is repainted by hand because the synchronization below
        ' runs on the UI thread, where normal painting would wait until it ends.
        Me.lblSincronizando.Visible = True

        Me.Refresh()
        lblSincronizando.Refresh()

        CriarBaseSQlite(glON)

        Dim mmsgErro As String = ""
        ' Without a connected base the application cannot go on, so End terminates it.
        If Not ConectarBaseMaisRecente(mmsgErro) Then
            MsgBox(mmsgErro, MsgBoxStyle.Critical)
            End
        End If

        Me.lblSincronizando.Visible = False
        Me.Refresh()
        lblSincronizando.Refresh()


        ' Wrong credentials send focus back to whichever field is visible and leave the form open
        ' for another try.
        If ValidaOperador(txtOperador.Text, txtSenha.Text) Then


            glCommander.Operador = glCodigoOperador

            If Not CarregaConfiguracaoECF() Then

                MsgBox("Terminal não configurado. O Sistema será finalizado!", MsgBoxStyle.Critical, "Atenção")
                Me.Close()

            Else
                If Not CarregaConfiguracaoTerminal() Then
                    MsgBox("Terminal não configurado. O Sistema será finalizado!", MsgBoxStyle.Critical, "Atenção")

                    Me.Close()
                Else

                    VerificarFramework()

                    VericacaoDeNumeracao()
                    IniciarThreads()

                    ' Reset before the setting is read, so a value from an earlier login does not
                    ' carry over. Only a stored value of 1 turns it on.
                    glOperadorSolicitarSenhaAoBiparBarra = False


                    If glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TerminalPDVOperadorSolicitarSenhaBiparBarra", dbGeralLite), "**") = 1 Then

                        glOperadorSolicitarSenhaAoBiparBarra = True

                    End If

                    ' Same two-step badge flow as mode 1 in ValidaLogin: the sales screen does not
                    ' open until the password is entered and Login runs again with False.
                    If byOrigemBarraOperador And glOperadorSolicitarSenhaAoBiparBarra Then

                        glOperadorValidado = False
                        lblAguardandoCodigoDeBarras.Visible = False
                        txtOperador.Visible = False
                        txtSenha.Visible = True
                        txtSenha.Text = ""
                        txtSenha.Focus()

                    Else
                        ' The vendor's billing documents come first, unless the back office turned
                        ' the notice off (PrincipalNaoMostrarMensagensCobranca = 1); they need the
                        ' service.
                        If glON And glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "PrincipalNaoMostrarMensagensCobranca", dbGeralLite), "**") <> 1 Then frmCobranca.ShowDialog()
                        frmFrenteDeCaixaNova.Show()
                        Me.Close()
                    End If

                    ' Runs after any successful configuration, whether the sales screen has opened
                    ' or the form is still waiting for the badge password.
                    PosteSelfCheckout.IniciaPoste()

                End If

            End If
        Else
            If txtOperador.Visible Then
                txtOperador.Focus()
            Else
                txtSenha.Focus()
            End If
            Exit Sub
        End If

    End Sub

   

    ''' <summary>
    ''' Strips everything from the last dot, so "pdv.exe" becomes "pdv", and compares
    ''' case-insensitively with the names of running processes.
    ''' </summary>
    Function IsProcessRunning(ByVal name As String) As Boolean

        Dim processname As String
        Dim i As Integer

        i = InStrRev(name, ".")
        If i > 0 Then
            processname = Mid$(name, 1, i - 1)
        Else
            processname = name
        End If

        For Each thisProcess As Process In Process.GetProcesses()

            If thisProcess.ProcessName.ToUpper = processname.ToUpper Then
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Same extension stripping, but the name comparison is case-sensitive and only the first
    ''' matching process is killed.
    ''' </summary>
    Public Function KillProcess(ByVal processname As String) As Boolean
        Dim processes() As Process = System.Diagnostics.Process.GetProcesses
        Dim i As Integer

        i = InStrRev(processname, ".")

        If i > 0 Then
            processname = Mid$(processname, 1, i - 1)
        End If

        ' loop through all processes running
        Dim p As Integer
        For p = 0 To processes.GetUpperBound(0)
            If processes(p).ProcessName = processname Then
                ' kill the process (we found it!)
                processes(p).Kill()
                ' return true indicating that we could kill it
                Return True
            End If
        Next p
        ' otherwise return false indicating that we couldn't find it !
        Return False
    End Function

    Private Sub txtOperador_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOperador.LostFocus
        Dim txtScanerOperador As String
        Dim txtScanerSenha As String
        Dim cont As Long

        ' Exactly 12 characters are taken as a badge and split by position. For "a1b2c3d4e5f6",
        ' the odd positions give "abcdef" and the even positions give "123456".
        If Len(txtOperador.Text) = 12 Then
            ' Cleared so that a following LostFocus of txtSenha does not validate a second time
            ' because of an earlier Enter.
            fTecla = 0

            txtScanerOperador = ""
            txtScanerSenha = ""

            For cont = 1 To 6
                txtScanerOperador += Mid(txtOperador.Text, cont + cont - 1, 1)
                txtScanerSenha += Mid(txtOperador.Text, cont + cont, 1)
            Next

            ' The even-position characters become the operator code and the odd ones the password,
            ' despite the variable names. CInt drops leading zeros ("012345" becomes 12345). If the
            ' even characters are not a number, the typed text is left as it is.
            If Not IsNumeric(txtScanerSenha) Then Exit Sub
            txtOperador.Text = CInt(txtScanerSenha)

            ' CDbl also drops leading zeros from a numeric password, so "001234" becomes "1234". A
            ' non-numeric password is only trimmed.
            If IsNumeric(txtScanerOperador) Then
                txtSenha.Text = CDbl(txtScanerOperador)
            Else
                txtSenha.Text = Trim(txtScanerOperador)
            End If

            ValidaLogin(True)

        End If

    End Sub

    ''' <summary>
    ''' Entering the password box forgets earlier keys, so only an Enter pressed while inside it
    ''' triggers validation when focus leaves.
    ''' </summary>
    Private Sub txtSenha_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSenha.GotFocus
        fTecla = 0
    End Sub

    Private Sub cmbConexao_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        fTecla = 0
    End Sub

    Private Sub txtSenha_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSenha.LostFocus


        If fTecla = 13 Then
            ValidaLogin()
        End If

    End Sub


    ''' <summary>
    ''' A right-click opens frmCaminho, the same path dialog that Login opens on connection
    ''' failures.
    ''' </summary>
    Private Sub frmLogin_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseClick

        If e.Button = Windows.Forms.MouseButtons.Right Then
            frmCaminho.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Polls the serial reader while this form owns it, which is set up only in mode 1. It uses the
    ''' same position split as txtOperador_LostFocus but makes no length check: Mid returns empty
    ''' past the end, so a shorter reading gives shorter codes. A reading of "" or "0" counts as no
    ''' reading.
    ''' </summary>
    Private Sub TimerLeitorSerial_Tick(sender As System.Object, e As System.EventArgs) Handles TimerLeitorSerial.Tick

        If glTblPDVTerminal.EOF Then Exit Sub

        If glCommander.ValNull(glTblPDVTerminal("UsarLeitorBarrasSerial"), 0) <> 1 Then Exit Sub

        Dim txtScaner As String
        txtScaner = LeitorSerial.BuscaDadosLeitor()

        If txtScaner = "" Or txtScaner = "0" Then Exit Sub

        Dim txtScanerOperador As String
        Dim txtScanerSenha As String
        Dim cont As Long

        txtScanerOperador = ""
        txtScanerSenha = ""

        For cont = 1 To 6
            txtScanerOperador += Mid(txtScaner, cont + cont - 1, 1)
            txtScanerSenha += Mid(txtScaner, cont + cont, 1)
        Next

        If Not IsNumeric(txtScanerSenha) Then Exit Sub
        txtOperador.Text = CInt(txtScanerSenha)

        If IsNumeric(txtScanerOperador) Then
            txtSenha.Text = CDbl(txtScanerOperador)
        Else
            txtSenha.Text = Trim(txtScanerOperador)
        End If

        ValidaLogin(True)

    End Sub

    Private Sub txtOperador_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtOperador.TextChanged

    End Sub

End Class
