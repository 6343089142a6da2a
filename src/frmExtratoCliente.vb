' The designer-managed half of a customer-statement form (Windows Forms). It declares the
' on-screen controls: filial, customer and date filter boxes, option checkboxes, count/value total
' boxes, credit-limit and balance fields, combos and a data grid. It also declares private state
' that other declarations of this Partial class work with. The constructor builds the controls
' through InitializeComponent, and Dispose tears down the component container before the base
' form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmExtratoCliente
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally guarantees the base form still releases its handle and child controls even
        ' if disposing the component container throws.
        Try
            ' disposing is False when reached from the finalizer, where other managed objects must
            ' not be touched. components stays Nothing when no designer component needing a
            ' container was created.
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
    ''' WithEvents lets methods with Handles clauses bind to these controls. Assigning a new control
    ''' to a field moves the handlers onto the new instance and detaches them from the old one.
    ''' </summary>
    Friend WithEvents txtNomeFilial As TextBox.Net.TextBoxEx
    Friend WithEvents cmdListaFilial As Namtuk.MyCommandButtonNET
    Friend WithEvents txtFilial As TextBox.Net.TextBoxEx
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents txtNomeForcli As TextBox.Net.TextBoxEx
    Friend WithEvents cmdListaForcli As Namtuk.MyCommandButtonNET
    Friend WithEvents txtForcli As TextBox.Net.TextBoxEx
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents txtDataF As TextBox.Net.TextBoxEx
    Friend WithEvents lblDataFinal As Windows.Forms.Label
    Friend WithEvents txtDataI As TextBox.Net.TextBoxEx
    Friend WithEvents lblDataInicial As Windows.Forms.Label
    Friend WithEvents cmdTodos As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdNenhum As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdLiquidar As Namtuk.MyCommandButtonNET
    Friend WithEvents MyCommandButtonNET1 As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdConsultar As Button
    Friend WithEvents chkSomenteAberto As CheckBox
    Friend WithEvents chkComProduto As CheckBox
    Friend WithEvents chkIgnorarJuroMora As CheckBox
    Friend WithEvents chkDados As CheckBox
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents Label6 As Windows.Forms.Label
    Friend WithEvents Label7 As Windows.Forms.Label
    Friend WithEvents Label8 As Windows.Forms.Label
    Friend WithEvents Label9 As Windows.Forms.Label
    Friend WithEvents txtCont0 As TextBox.Net.TextBoxEx
    Friend WithEvents txtVal0 As TextBox.Net.TextBoxEx
    Friend WithEvents txtVal1 As TextBox.Net.TextBoxEx
    Friend WithEvents txtCont1 As TextBox.Net.TextBoxEx
    Friend WithEvents txtVal2 As TextBox.Net.TextBoxEx
    Friend WithEvents txtCont2 As TextBox.Net.TextBoxEx
    Friend WithEvents txtVal5 As TextBox.Net.TextBoxEx
    Friend WithEvents txtCont5 As TextBox.Net.TextBoxEx
    Friend WithEvents txtVal4 As TextBox.Net.TextBoxEx
    Friend WithEvents txtCont4 As TextBox.Net.TextBoxEx
    Friend WithEvents txtVal3 As TextBox.Net.TextBoxEx
    Friend WithEvents txtCont3 As TextBox.Net.TextBoxEx
    Friend WithEvents txtVal6 As TextBox.Net.TextBoxEx
    Friend WithEvents txtCont6 As TextBox.Net.TextBoxEx
    Friend WithEvents txtSaldoLimite As TextBox.Net.TextBoxEx
    Friend WithEvents lblSaldoLimite As Windows.Forms.Label
    Friend WithEvents txtLimiteCredito As TextBox.Net.TextBoxEx
    Friend WithEvents Label10 As Windows.Forms.Label
    Friend WithEvents Label11 As Windows.Forms.Label
    Friend WithEvents cmbRecPag As Windows.Forms.ComboBox
    Friend WithEvents Label12 As Windows.Forms.Label
    Friend WithEvents txtTotalLiquidar As TextBox.Net.TextBoxEx
    Friend WithEvents cmdNenhumReg As Namtuk.MyCommandButtonNET
    Friend WithEvents cmbTituloBloqueto As Windows.Forms.ComboBox
    Friend WithEvents List1 As Windows.Forms.ListBox
    Friend WithEvents cmbImprimirComprovantePgto As Windows.Forms.ComboBox
    Friend WithEvents Label13 As Windows.Forms.Label
    Friend WithEvents grd As Windows.Forms.DataGridView
    Friend WithEvents cmdAteValor As Namtuk.MyCommandButtonNET
    Friend WithEvents txtSaldo As TextBox.Net.TextBoxEx
    Friend WithEvents Label14 As Windows.Forms.Label
    Friend WithEvents pnCabecalho As Windows.Forms.Panel
    Friend WithEvents cmdImprimirExtrato As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdSair As Namtuk.MyCommandButtonNET

    ''' <summary>
    ''' Carencia here and fCarencia below are separate Long fields with no shared storage. Updating
    ''' one leaves the other unchanged.
    ''' </summary>
    Private SinalDC As Integer
    Private Carencia As Long
    Private pbValeCredito As Double

    Private fCodigoTipo As String
    ''' <summary>
    ''' fDiasMulta and fVincularComCheque are Byte, so they hold only 0 to 255. With VB's default
    ''' integer overflow checking, assigning a larger value raises OverflowException.
    ''' </summary>
    Private fDiasMulta As Byte
    Private fCarencia As Long
    Private fVincularComCheque As Byte
    Private fComJuro As Boolean
    Private fAtivo As Boolean
    Private fStringPermissaoOperador As String
    ''' <summary>
    ''' Unlike the other fields, which start at 0, Nothing or False, fPorMarcar starts as True.
    ''' </summary>
    Private fUltimoCliente As Double
    Private fPorMarcar As Boolean = True

    ''' <summary>
    ''' Field initializers such as fPorMarcar = True run after the implicit base constructor and
    ''' before InitializeComponent. InitializeComponent must come before any code that reads the
    ''' control fields, which are Nothing until it runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
