Imports System.ComponentModel
Imports CentralPix.Impressao
Imports CentralPix.Terminal
Imports CaldaRio.NFCe

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmComanda
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dim at class level declares a Private field, the same access as the Private fields below.
    ''' </summary>
    Dim fTotalBrinde As Double

    ''' <summary>
    ''' The Double fields here mix with the Decimal amount fields below, and assigning a Double to a
    ''' Decimal is a narrowing conversion.
    ''' </summary>
    Public pbTotalAPagar As Double

    ''' <summary>
    ''' The field initializer runs as soon as the form instance is built, before any constructor
    ''' body, so this is set from the start.
    ''' </summary>
    Private fFuncoesGrid As New Grid
    Private fCalculando As Boolean
    Private fUsarAcrecimoServGarcom As Boolean
    Private fAcrescimo As Decimal
    Private fAcrescimoValor As Decimal
    Private fLoaded As Boolean
    Private fBalancaSomenteUmLivre As Boolean
    Public pbValorDescontoKGLivre As Decimal

    ''' <summary>
    ''' fAtivo starts False and fTAM starts at 48.
    ''' </summary>
    Private fAtivo As Boolean, fTAM As Integer = 48

    ''' <summary>
    ''' Each of the three flags starts False.
    ''' </summary>
    Dim fImprimirComprovanteDeComandaPagaNoCaldaRio As Boolean, fNaoSepararItensPromocionaisDaComandaNoCupomFiscal As Boolean,
        fNaoAgruparItensPesadosNoCaldaRio As Boolean

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form release its window handle even if disposing the
        ' component list throws.
        Try
            ' components can be Nothing, since InitializeComponent never assigns it, so it is
            ' checked first.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtCodigo = New TextBox.Net.TextBoxEx()
        Me.grd = New System.Windows.Forms.DataGridView()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSubTotal = New System.Windows.Forms.Label()
        Me.lblBrinde = New System.Windows.Forms.Label()
        Me.lblComandas = New System.Windows.Forms.Label()
        Me.lblNomeCliente = New System.Windows.Forms.Label()
        Me.lblBloqueada = New Namtuk.MyCommandButtonNET()
        Me.lblAcrescimo = New System.Windows.Forms.Label()
        Me.lblDesconto = New System.Windows.Forms.Label()
        Me.pnCabecalho = New System.Windows.Forms.Panel()
        CType(Me.grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCodigo
        '
        Me.txtCodigo.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.txtCodigo.Aver = ""
        Me.txtCodigo.BackColor = System.Drawing.SystemColors.Window
        Me.txtCodigo.BackColorFocus = System.Drawing.Color.White
        Me.txtCodigo.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtCodigo.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCodigo.Base = Nothing
        Me.txtCodigo.CampoTela = "1"
        Me.txtCodigo.CasasDecimais = CType(0, Byte)
        Me.txtCodigo.DBCampo = ""
        Me.txtCodigo.Existe = False
        Me.txtCodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigo.ListaPesquisa = ""
        Me.txtCodigo.Location = New System.Drawing.Point(525, 81)
        Me.txtCodigo.Mascara = ""
        Me.txtCodigo.MinLength = 0
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Obrigatorio = False
        Me.txtCodigo.PermiteNegativo = False
        Me.txtCodigo.Service = Nothing
        Me.txtCodigo.SimularEnter = False
        Me.txtCodigo.Size = New System.Drawing.Size(292, 35)
        Me.txtCodigo.Sql = "Select * from T Where Codigo = ?"
        Me.txtCodigo.SQLite = False
        Me.txtCodigo.Tabela = Nothing
        Me.txtCodigo.TabIndex = 0
        Me.txtCodigo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCodigo.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Texto
        Me.txtCodigo.txtNome = Nothing
        Me.txtCodigo.ValorPadrao = ""
        Me.txtCodigo.Value = ""
        '
        'grd
        '
        Me.grd.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grd.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grd.BackgroundColor = System.Drawing.Color.White
        Me.grd.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grd.ColumnHeadersHeight = 25
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grd.DefaultCellStyle = DataGridViewCellStyle2
        Me.grd.Location = New System.Drawing.Point(1, 124)
        Me.grd.Name = "grd"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grd.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grd.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grd.Size = New System.Drawing.Size(1358, 482)
        Me.grd.TabIndex = 45
        Me.grd.TabStop = False
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.White
        Me.lblTotal.Location = New System.Drawing.Point(399, 734)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(961, 35)
        Me.lblTotal.TabIndex = 46
        Me.lblTotal.Text = "Total:"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(356, 78)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(166, 37)
        Me.Label1.TabIndex = 47
        Me.Label1.Text = "Comanda:"
        '
        'lblSubTotal
        '
        Me.lblSubTotal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSubTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblSubTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubTotal.ForeColor = System.Drawing.Color.White
        Me.lblSubTotal.Location = New System.Drawing.Point(399, 608)
        Me.lblSubTotal.Name = "lblSubTotal"
        Me.lblSubTotal.Size = New System.Drawing.Size(961, 35)
        Me.lblSubTotal.TabIndex = 49
        Me.lblSubTotal.Text = "Subtotal:"
        Me.lblSubTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBrinde
        '
        Me.lblBrinde.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBrinde.BackColor = System.Drawing.Color.Transparent
        Me.lblBrinde.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBrinde.ForeColor = System.Drawing.Color.White
        Me.lblBrinde.Location = New System.Drawing.Point(252, 640)
        Me.lblBrinde.Name = "lblBrinde"
        Me.lblBrinde.Size = New System.Drawing.Size(1108, 33)
        Me.lblBrinde.TabIndex = 50
        Me.lblBrinde.Text = "Brinde:"
        Me.lblBrinde.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblComandas
        '
        Me.lblComandas.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblComandas.BackColor = System.Drawing.Color.Transparent
        Me.lblComandas.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblComandas.ForeColor = System.Drawing.Color.White
        Me.lblComandas.Location = New System.Drawing.Point(1, 610)
        Me.lblComandas.Name = "lblComandas"
        Me.lblComandas.Size = New System.Drawing.Size(567, 105)
        Me.lblComandas.TabIndex = 51
        Me.lblComandas.Text = "Comandas:"
        '
        'lblNomeCliente
        '
        Me.lblNomeCliente.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNomeCliente.BackColor = System.Drawing.Color.Transparent
        Me.lblNomeCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNomeCliente.ForeColor = System.Drawing.Color.White
        Me.lblNomeCliente.Location = New System.Drawing.Point(434, 375)
        Me.lblNomeCliente.Name = "lblNomeCliente"
        Me.lblNomeCliente.Size = New System.Drawing.Size(926, 38)
        Me.lblNomeCliente.TabIndex = 52
        Me.lblNomeCliente.Text = "lblNomeCliente"
        '
        'lblBloqueada
        '
        Me.lblBloqueada.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblBloqueada.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecFlatEx
        Me.lblBloqueada.AppearanceMode = Namtuk.MyCommandButtonNET.ecAppearanceMode.ecModeCaption
        Me.lblBloqueada.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBloqueada.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBloqueada.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBloqueada.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBloqueada.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBloqueada.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.lblBloqueada.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblBloqueada.Depth = CType(2, Short)
        Me.lblBloqueada.DepthEvent = CType(1, Namtuk.MyCommandButtonNET.ecEvents)
        Me.lblBloqueada.DropDownPicture = Nothing
        Me.lblBloqueada.DropDownWidth = CType(18, Short)
        Me.lblBloqueada.Enabled = False
        Me.lblBloqueada.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBloqueada.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBloqueada.ForeColorDisabled = System.Drawing.SystemColors.ControlText
        Me.lblBloqueada.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.lblBloqueada.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.lblBloqueada.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.lblBloqueada.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.lblBloqueada.GradientType = Namtuk.MyCommandButtonNET.ecGradientType.ecBLIToTLCorner
        Me.lblBloqueada.Image = Nothing
        Me.lblBloqueada.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBloqueada.ImageDisabled = Nothing
        Me.lblBloqueada.ImageDown = Nothing
        Me.lblBloqueada.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecPlain
        Me.lblBloqueada.ImageFocus = Nothing
        Me.lblBloqueada.ImageOffset = New System.Drawing.Point(0, 0)
        Me.lblBloqueada.ImageOver = Nothing
        Me.lblBloqueada.Location = New System.Drawing.Point(818, 81)
        Me.lblBloqueada.Name = "lblBloqueada"
        Me.lblBloqueada.ShowFocus = False
        Me.lblBloqueada.Size = New System.Drawing.Size(150, 34)
        Me.lblBloqueada.TabIndex = 56
        Me.lblBloqueada.Text = "Bloqueada"
        Me.lblBloqueada.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecPlain
        Me.lblBloqueada.TextEffectSize = 1.5!
        Me.lblBloqueada.TextFadeCycle = CType(-1, Short)
        Me.lblBloqueada.TextFadeSpeed = CType(10, Short)
        Me.lblBloqueada.TextOffset = New System.Drawing.Point(0, 0)
        Me.lblBloqueada.UseVisualStyleBackColor = False
        Me.lblBloqueada.Visible = False
        '
        'lblAcrescimo
        '
        Me.lblAcrescimo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAcrescimo.BackColor = System.Drawing.Color.Transparent
        Me.lblAcrescimo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAcrescimo.ForeColor = System.Drawing.Color.White
        Me.lblAcrescimo.Location = New System.Drawing.Point(399, 671)
        Me.lblAcrescimo.Name = "lblAcrescimo"
        Me.lblAcrescimo.Size = New System.Drawing.Size(961, 28)
        Me.lblAcrescimo.TabIndex = 57
        Me.lblAcrescimo.Text = "Acrescimo:"
        Me.lblAcrescimo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDesconto
        '
        Me.lblDesconto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDesconto.BackColor = System.Drawing.Color.Transparent
        Me.lblDesconto.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesconto.ForeColor = System.Drawing.Color.White
        Me.lblDesconto.Location = New System.Drawing.Point(399, 702)
        Me.lblDesconto.Name = "lblDesconto"
        Me.lblDesconto.Size = New System.Drawing.Size(961, 28)
        Me.lblDesconto.TabIndex = 59
        Me.lblDesconto.Text = "Desconto:"
        Me.lblDesconto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnCabecalho
        '
        Me.pnCabecalho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnCabecalho.Location = New System.Drawing.Point(0, 0)
        Me.pnCabecalho.Name = "pnCabecalho"
        Me.pnCabecalho.Size = New System.Drawing.Size(1360, 72)
        Me.pnCabecalho.TabIndex = 60
        '
        'frmComanda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(1360, 768)
        Me.Controls.Add(Me.pnCabecalho)
        Me.Controls.Add(Me.lblDesconto)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblAcrescimo)
        Me.Controls.Add(Me.grd)
        Me.Controls.Add(Me.lblBloqueada)
        Me.Controls.Add(Me.lblNomeCliente)
        Me.Controls.Add(Me.lblComandas)
        Me.Controls.Add(Me.lblBrinde)
        Me.Controls.Add(Me.lblSubTotal)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.txtCodigo)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmComanda"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Comanda"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls; assigning a new control to a field
    ''' moves its handlers to that control.
    ''' </summary>
    Friend WithEvents txtCodigo As TextBox.Net.TextBoxEx
    ''' <summary>
    ''' Anchored on all four edges, the grid stretches with the maximized form, and AllCells row
    ''' sizing lets rows grow with wrapped content.
    ''' </summary>
    Friend WithEvents grd As DataGridView
    ''' <summary>
    ''' The totals labels anchor bottom, left and right, so they stay under the grid and widen with
    ''' the form.
    ''' </summary>
    Friend WithEvents lblTotal As Label
    ''' <summary>
    ''' Anchored to the top only, this caption shifts sideways with txtCodigo and lblBloqueada,
    ''' keeping their relative positions as the form widens.
    ''' </summary>
    Friend WithEvents Label1 As Label
    Friend WithEvents lblSubTotal As Label
    Friend WithEvents lblBrinde As Label
    ''' <summary>
    ''' Anchored bottom-left only, so unlike the totals it never widens.
    ''' </summary>
    Friend WithEvents lblComandas As Label
    Friend WithEvents lblNomeCliente As Label
    ''' <summary>
    ''' This is a button used as a label: InitializeComponent creates it disabled and hidden, so it
    ''' must be made visible to flag a blocked tab.
    ''' </summary>
    Friend WithEvents lblBloqueada As Namtuk.MyCommandButtonNET
    Friend WithEvents lblAcrescimo As Label
    Friend WithEvents lblDesconto As Label
    ''' <summary>
    ''' An empty 72-pixel strip spanning the top; every other control starts below it.
    ''' </summary>
    Friend WithEvents pnCabecalho As Panel
End Class
