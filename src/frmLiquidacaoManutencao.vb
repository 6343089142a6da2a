' Declares the designer half of a Windows Forms form: its grid, labels, command buttons, checkbox,
' timer and picture box, plus the form's state fields. The public fields are left for outside code
' to assign. The constructor builds the controls, and Dispose releases them.
Imports CentralCompumate.Net

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmLiquidacaoManutencao
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents grd As System.Windows.Forms.DataGridView
    Friend WithEvents cmdAlterar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdNovo As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdExcluir As Namtuk.MyCommandButtonNET
    Friend WithEvents MyCommandButtonNET1 As Namtuk.MyCommandButtonNET
    Friend WithEvents txtTotal As System.Windows.Forms.Label
    Friend WithEvents txtPago As System.Windows.Forms.Label
    Friend WithEvents lblPago As System.Windows.Forms.Label
    Friend WithEvents txtTroco As System.Windows.Forms.Label
    Friend WithEvents lblTroco As System.Windows.Forms.Label
    Friend WithEvents cmdLiquidar As Namtuk.MyCommandButtonNET
    Friend WithEvents chkGravarTrocoComoJuro As System.Windows.Forms.CheckBox
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents cmdSair As System.Windows.Forms.PictureBox

    Private fFilialPadrao As Long
    ''' <summary>
    ''' This recordset is created with each form instance, so it is never Nothing unless outside
    ''' code replaces it.
    ''' </summary>
    Public pbTblCRPEmpresa As New Recordset
    Private fCodigoAglutinacao As Integer
    Public pbPortador As Long
    Public pbSituacao As Long
    Public pbDataPgto As String
    ''' <summary>The amount frmLiquidacao settles (Até o Valor); 0 settles the marked total.</summary>
    Public pbValorLiquidar As Decimal
    Public fTblAtualiza As New Recordset
    Public pbFiliais As String
    Private fGuid As Guid
    Public pbContabilidade As Boolean
    Private fAtivo As Boolean
    Private fCliente As Long

    ''' <summary>
    ''' InitializeComponent must run first, because every WithEvents control field stays Nothing
    ''' until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Owned components are released only when disposing is True, which means Dispose was
            ' called directly rather than during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This call sits in Finally so the base form is still disposed even if releasing the
            ' components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
