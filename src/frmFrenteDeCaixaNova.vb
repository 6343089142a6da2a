' Designer-generated half of a partial Windows Forms form: it declares the form's controls and
' timers, releases its component container on disposal, and holds settings and state fields shared
' with the rest of the class. The controls are declared WithEvents so handlers in the class can
' attach to them through Handles clauses, and the fields start at their type defaults (0, False)
' until assigned.
Imports System.IO.Ports
Imports System.Drawing.Bitmap

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmFrenteDeCaixaNova
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if releasing the component container
        ' throws.
        Try
            ' Components are released only on explicit disposal; when disposing is False, managed
            ' objects are left alone and only the base call runs.
            If disposing Then
                ' The container may never have been created, so the Nothing check avoids a
                ' NullReferenceException.
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdCancelarItem As Namtuk.MyCommandButtonNET
    Friend WithEvents lblItemCabValorUnitario As System.Windows.Forms.Label
    Friend WithEvents cmdFrutasVerduras As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdFinalizar As Namtuk.MyCommandButtonNET
    Friend WithEvents lblCliente As System.Windows.Forms.Label
    Friend WithEvents pnCabecalho As System.Windows.Forms.Panel
    Friend WithEvents txtTotal As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblItemCabNomeCodigo As System.Windows.Forms.Label
    Friend WithEvents lblItemCabValorTotal As System.Windows.Forms.Label
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents cmdAjuda As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdCancelarCompra As Namtuk.MyCommandButtonNET
    Friend WithEvents pnItens As System.Windows.Forms.Panel
    Friend WithEvents lblItemCabQuantidade As System.Windows.Forms.Label
    ''' <summary>
    ''' The three timers fire only once enabled, and their Tick events run on the UI thread.
    ''' </summary>
    Friend WithEvents TimerLoad As System.Windows.Forms.Timer
    Friend WithEvents lblQuantidade As System.Windows.Forms.Label
    Friend WithEvents pnItensCabecalho As System.Windows.Forms.Panel
    Friend WithEvents BalancaTimer As System.Windows.Forms.Timer
    Friend WithEvents lbl As Namtuk.MyCommandButtonNET
    Friend WithEvents pnPagamento As System.Windows.Forms.Panel
    Friend WithEvents lblVendedor As System.Windows.Forms.Label
    Friend WithEvents lblSubTotal As System.Windows.Forms.Label
    Friend WithEvents lblDesconto As System.Windows.Forms.Label
    Friend WithEvents lblBalanca As Namtuk.MyCommandButtonNET
    Friend WithEvents txtCodigo As TextBox.Net.TextBoxEx
    Friend WithEvents lblItemCabDesconto As System.Windows.Forms.Label
    Friend WithEvents LeitorSerialTimer As System.Windows.Forms.Timer
#End Region

#Region "Variáveis globais"

    ''' <summary>
    ''' Byte fields such as this one hold 0 to 255 and start at 0.
    ''' </summary>
    Private fValorAdicionalPelaTeclaG As Byte
    Private fBloquerVendaEstoqueInsuficiente As Boolean
    Private fSomenteVendeProdutoPesoPelaBarraBalanca As Boolean
    Private fQtdeMaximaNoCaixa As Double
    Private fPermiteVendaFracionada As Byte
    Private fRecalculaQuantidadeTotalItemPrecoVenda As Boolean

    Private fQuantidadeItensGrid As Integer

    ''' <summary>
    ''' These four fields are Public, so other classes can read and set them directly.
    ''' </summary>
    Public pbBalanca As Byte
    Public pbBalancaSelfCheckout As Byte
    Public pbPrecoAlterado As Double
    Public pbDescontoItem As Double

#End Region

    Private fListaPrecoID As Integer

#Region "Variáveis para reproduzir gifs animados"

#End Region


End Class
