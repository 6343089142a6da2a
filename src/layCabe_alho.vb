' A header bar showing company name, terminal number, clock, operator and a load/server status
' line, refreshed by a timer. Load fills the fixed labels, sizes the bar to its host form and
' starts the timer. Each tick updates operator and clock, and rebuilds the status line when its
' ending no longer matches glON. MostraDadosCarga also pushes the update to the customer monitor's
' header, passing True so that copy does not forward it again.
Imports CaldaRio.SQLiteFunctions
Public Class layCabeçalho
    Dim fMonitorCliente As Boolean
    Public Sub New(Optional byMonitorCliente As Boolean = False)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.BackColor = glCaldaRioCor
        fMonitorCliente = byMonitorCliente
    End Sub

    Private Sub TimerRelogio_Tick(sender As Object, e As EventArgs) Handles TimerRelogio.Tick
        If lblOperadorNome.Text <> glNomeOperador Then
            lblOperadorNome.Text = glNomeOperador
        End If
        lblHora.Text = Date.Now.ToString("HH:mm:ss")
        ' With contingency set the text ends in "CONTINGÊNCIA", which matches neither suffix, so
        ' the status line is rebuilt on every tick.
        If (glON And Strings.Right(lblInformaçõesCarga.Text, 2) <> "ON") Or (Not glON And Strings.Right(lblInformaçõesCarga.Text, 3) <> "OFF") Then
            MostraDadosCarga()
        End If
    End Sub

    Private Sub layCabeçalho_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblEmpresaNome.Text = gltblFilial.Item("Nome")
        ' Terminal code is padded to three digits, so 7 becomes "Caixa 007".
        lblCaixa.Text = "Caixa " & Format(glCodigoTerminal, "000")
        lblHora.Text = Date.Now.ToString("HH:mm:ss")
        MostraDadosCarga()
        If fMonitorCliente = True Then
            Me.Width = frmMonitorCliente.Width
        Else
            Me.Width = frmFrenteDeCaixaNova.Width
        End If
        If gltblFilial.Item("UF") = "SC" Then
            lblPAFNFCe.Visible = True
        Else
            lblPAFNFCe.Visible = False
        End If
        Me.TimerRelogio.Start()
    End Sub

    Public Sub MostraDadosCarga(Optional byOrigemMonitorCliente As Boolean = False)
        Dim sTextoAnterior As String = lblInformaçõesCarga.Text
        lblInformaçõesCarga.Text = "Carga " & glVersaoCarga & ".v - " & glDataVersaoCarga & " - Servidor "
        If glON Then
            lblInformaçõesCarga.Text = lblInformaçõesCarga.Text & "ON"
        Else
            lblInformaçõesCarga.Text = lblInformaçõesCarga.Text & "OFF"
        End If

        If glEmContingencia Then
            lblInformaçõesCarga.Text = lblInformaçõesCarga.Text & " - CONTINGÊNCIA"
        End If

        ' Company name is reloaded only when the status text actually changed.
        If sTextoAnterior <> lblInformaçõesCarga.Text Then
            lblEmpresaNome.Text = gltblFilial.Item("Nome")
        End If
        If glTemMonitorCliente And Not byOrigemMonitorCliente Then
            ' The monitor's header is taken as the first control of its header panel.
            Dim fCabeçalho As layCabeçalho = frmMonitorCliente.pnCabecalho.Controls(0)
            fCabeçalho.MostraDadosCarga(True)
        End If
    End Sub


    Private Sub layCabeçalho_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' At widths of 1024 or less the company name drops to 14 pt; widening again does not
        ' restore the earlier size.
        If Me.Width <= 1024 AndAlso lblEmpresaNome.Font.Size <> 14 Then
            lblEmpresaNome.Font = New Font(lblEmpresaNome.Font.FontFamily, 14, lblEmpresaNome.Font.Style)
        End If
    End Sub

End Class
