' Defines the designer half of a Windows Forms maintenance screen. The constructor builds the
' controls through InitializeComponent, and Dispose releases the designer's component container
' before handing off to the base form. The WithEvents fields keep references to the controls so
' Handles clauses on this partial class can attach to their events. The controls include a grid,
' status filter check boxes, date, note and client fields, a context menu, a timer and a progress
' bar. Three plain fields at the end hold per-instance state.
Imports Newtonsoft.Json
Imports System.Xml.Serialization

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmNFCeManutencao
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents field below stays Nothing until
    ''' it assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even when releasing the container throws, so the
        ' form's own window resources are still freed.
        Try
            ' When disposing is False the call comes from finalization, where other managed
            ' objects must not be touched. Components is Nothing when the designer created no
            ' container-owned component.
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
    ''' WithEvents lets Handles clauses attach to these controls, and reassigning a field moves
    ''' those handlers to the new instance.
    ''' </summary>
    Friend WithEvents cmdNenhum As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdTodos As Namtuk.MyCommandButtonNET
    Friend WithEvents MyCommandButtonNET1 As Namtuk.MyCommandButtonNET
    Friend WithEvents grd As DataGridView
    Friend WithEvents cmdImprimir As Namtuk.MyCommandButtonNET
    Friend WithEvents GroupBox1 As GroupBox
    ''' <summary>
    ''' These check boxes sit in the two group boxes declared around them.
    ''' </summary>
    Friend WithEvents chkOk As CheckBox
    Friend WithEvents chkDenegado As CheckBox
    Friend WithEvents chkErro As CheckBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents chkCancelado As CheckBox
    Friend WithEvents chkAutorizadoFisco As CheckBox
    Friend WithEvents chkErroCancelamento As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents txtMensagem As System.Windows.Forms.TextBox
    Friend WithEvents cmdCancelar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdTransmitir As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdPesquisar As Namtuk.MyCommandButtonNET
    Friend WithEvents chkAtualizarAuto As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents txtDataF As Global.TextBox.Net.TextBoxEx
    Friend WithEvents txtDataI As Global.TextBox.Net.TextBoxEx
    Friend WithEvents lblDataInicial As Label
    Friend WithEvents cmdValidadeCertificado As Namtuk.MyCommandButtonNET
    ''' <summary>
    ''' A Windows Forms timer raises Tick on the UI thread, so its handlers can touch these controls
    ''' directly.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cmdVisualizar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdXML As Namtuk.MyCommandButtonNET
    Friend WithEvents chkSincrono As CheckBox
    Friend WithEvents chkInutilizado As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents txtNota As Global.TextBox.Net.TextBoxEx
    Friend WithEvents mnIr As ContextMenuStrip
    Friend WithEvents mniInutilizar As ToolStripMenuItem
    Friend WithEvents mniNotasProblema As ToolStripMenuItem
    Friend WithEvents cmdIr As Namtuk.MyCommandButtonNET
    Friend WithEvents mniContingencia As ToolStripMenuItem
    Friend WithEvents ProgressBar1 As ProgressBar
    Friend WithEvents cmdCorrigirNFCe As Button
    Friend WithEvents mniItens As ToolStripMenuItem
    Friend WithEvents mniStatus As ToolStripMenuItem
    Friend WithEvents Label6 As Label
    Friend WithEvents cmdListaCliente As Namtuk.MyCommandButtonNET
    Friend WithEvents txtCliente As Global.TextBox.Net.TextBoxEx
    Friend WithEvents txtNomeCliente As Global.TextBox.Net.TextBoxEx
    Friend WithEvents pnCabecalho As Panel
    Friend WithEvents mnRessincronizar As ToolStripMenuItem
    Friend WithEvents cmdSetarDataAtualSelecionadosComProblema As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdBuscarCupomRetaguarda As Namtuk.MyCommandButtonNET
    Friend WithEvents mnGerarDanfe As ToolStripMenuItem
    Friend WithEvents cmdImprimirCupom As Button
    Friend WithEvents cmdSair As Namtuk.MyCommandButtonNET
    Friend WithEvents mnConsultaGTIN As ToolStripMenuItem
    Friend WithEvents ComprovantePresenteToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents GerarCupomTEFToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cmdGerarCupomTEFTransacao As Button
    Friend WithEvents cmdTeste As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents txtSegundosEsperaEntreComprovantes As Global.TextBox.Net.TextBoxEx

    ''' <summary>
    ''' Public, so code outside the form can set it before the form is shown.
    ''' </summary>
    Public fBaseMovimento As String
    ''' <summary>
    ''' Created with each form instance, so it is never Nothing while the form exists.
    ''' </summary>
    Private fFuncoesGrid As New Grid
    ''' <summary>
    ''' Starts as False, the Boolean default.
    ''' </summary>
    Private fTransmitindo As Boolean
End Class
