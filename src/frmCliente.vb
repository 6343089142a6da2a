' Declares the designer half of a Windows Forms form whose controls hold one record's fields
' (code, name, document, address, city, country, phone, notes, birth date and others), plus list
' buttons, a grid and a panel. The constructor calls InitializeComponent. Private fields keep
' per-record state and a RecordsetSQLite. Public fields let other code exchange values with the
' form. Dispose releases the components container before disposing the base form.
Imports System.Data.SQLite
Imports SQLiteData

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCliente
    Inherits System.Windows.Forms.Form

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control is declared WithEvents, so handlers in this class can bind to it through
    ''' Handles clauses, and assigning a new instance to a field moves those bindings to that
    ''' instance.
    ''' </summary>
    Friend WithEvents txtCodigo As TextBox.Net.TextBoxEx
    Friend WithEvents txtNome As TextBox.Net.TextBoxEx
    Friend WithEvents gbDados As System.Windows.Forms.GroupBox
    Friend WithEvents txtDocumento As TextBox.Net.TextBoxEx
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmbTipoDocumento As System.Windows.Forms.ComboBox
    Friend WithEvents txtRG As TextBox.Net.TextBoxEx
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtBairro As TextBox.Net.TextBoxEx
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtEndereco As TextBox.Net.TextBoxEx
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCEP As TextBox.Net.TextBoxEx
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtUF As TextBox.Net.TextBoxEx
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtNomeCidade As TextBox.Net.TextBoxEx
    Friend WithEvents cmdListaCidade As Namtuk.MyCommandButtonNET
    Friend WithEvents txtCidade As TextBox.Net.TextBoxEx
    Friend WithEvents txtFone As TextBox.Net.TextBoxEx
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtNumeroEndereco As TextBox.Net.TextBoxEx
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtNomePais As TextBox.Net.TextBoxEx
    Friend WithEvents cmdListaPais As Namtuk.MyCommandButtonNET
    Friend WithEvents txtPais As TextBox.Net.TextBoxEx
    Friend WithEvents Grid As System.Windows.Forms.DataGridView
    Friend WithEvents txtOBS As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblOBS As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents pnItens As System.Windows.Forms.Panel
    Friend WithEvents cmdLista As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdSaldoCliente As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdAjuda As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdContatos As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdFechar As Namtuk.MyCommandButtonNET
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtRazaoSocial As TextBox.Net.TextBoxEx
    Friend WithEvents cmbClassificacaoIcms As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtIE As TextBox.Net.TextBoxEx
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtDataNasc As TextBox.Net.TextBoxEx
    Friend WithEvents lblDataInicial As System.Windows.Forms.Label

    ''' <summary>
    ''' Initialized to an empty string so it is never Nothing before its first assignment.
    ''' </summary>
    Private fTipo As String = ""
    ''' <summary>
    ''' Both Long fields start at zero until assigned.
    ''' </summary>
    Private fCodigoAnt As Long
    Private fCodigo As Long
    Private fAtivo As Boolean
    ''' <summary>
    ''' Created by New together with the form, giving one recordset per form instance.
    ''' </summary>
    Private fTblCadastro As New RecordsetSQLite

    ''' <summary>
    ''' Field initializers run inside the constructor before InitializeComponent, so these defaults
    ''' hold until other code changes them on the instance.
    ''' </summary>
    Public pbFormaPgtoConvenio As Boolean = False
    Public pbVerificaCliente As Boolean = True

    ''' <summary>
    ''' Typed Object, so members used on it are resolved only at run time, without compile-time
    ''' checks.
    ''' </summary>
    Public pbFormOrigem As Object
    Public pbTotalAPrazo As Decimal

    Public Sub New()
        InitializeComponent()
    End Sub

    'Descartar substituições de formulário para limpar a lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the container throws.
        Try
            ' components is checked for Nothing because it may never have been assigned, and it is
            ' released only when disposing is True, not during finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
