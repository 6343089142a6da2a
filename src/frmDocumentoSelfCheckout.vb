<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDocumentoSelfCheckout
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form releases its window handle and child controls
        ' even if disposing the component container throws.
        Try
            ' Managed components are released only on an explicit Dispose; on the finalizer path
            ' (disposing is False) they may already have been finalized and must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets handlers be bound with Handles clauses; assigning a
    ''' new control to one of these fields moves those handlers from the old instance to the new
    ''' one.
    ''' </summary>
    Friend WithEvents lblMensagem As Label
    Friend WithEvents pnTeclado As Panel
    Friend WithEvents cmd0 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd3 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd2 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd1 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd6 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd5 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd4 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdDel As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd9 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd8 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmd7 As Namtuk.MyCommandButtonNET
    Friend WithEvents lblPergunta As System.Windows.Forms.Label
    Friend WithEvents pnCabecalho As System.Windows.Forms.Panel
    Friend WithEvents txtDocumento As MaskedTextBox
    ''' <summary>
    ''' This is a Windows Forms timer, so its Tick runs on the UI thread and can touch these
    ''' controls directly.
    ''' </summary>
    Friend WithEvents TimerLoad As Timer
    Friend WithEvents cmdCancelar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdConfirmar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdSim As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdNao As Namtuk.MyCommandButtonNET
    Friend WithEvents pnRodaPe As Panel
    Friend WithEvents pnTecladoAlfa As Panel
    Friend WithEvents cmdAlfa1 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaP As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaO As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaI As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaU As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaY As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaT As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaR As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaE As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaW As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaQ As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa0 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa9 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa8 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa7 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa6 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa5 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa4 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa3 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfa2 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaL As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaK As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaJ As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaH As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaG As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaF As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaD As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaS As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaA As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaDEL As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaM As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaN As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaB As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaV As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaC As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaX As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAlfaZ As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdTrocaTeclado As Namtuk.MyCommandButtonNET

    ''' <summary>
    ''' Both flags start as False until something sets them.
    ''' </summary>
    Private fDocumentoDesconto As Boolean
    Private fSomenteDocumento As Boolean

    ''' <summary>
    ''' The only caller (frmInicarVendaSelf.InformarDocumento) passes (True, True), so the order of
    ''' the two flags is assumed to follow the fields above.
    ''' </summary>
    Public Sub New(ByVal byDocumentoDesconto As Boolean, ByVal bySomenteDocumento As Boolean)
        InitializeComponent()

        fDocumentoDesconto = byDocumentoDesconto
        fSomenteDocumento = bySomenteDocumento
    End Sub
End Class
