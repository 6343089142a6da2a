<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLiquidacaoCadastro
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents lblTipo As System.Windows.Forms.Label
    Friend WithEvents cmbTipo As System.Windows.Forms.ComboBox
    Friend WithEvents lblValor As System.Windows.Forms.Label
    Friend WithEvents txtValor As TextBox.Net.TextBoxEx
    Friend WithEvents lblDataPgto As System.Windows.Forms.Label
    Friend WithEvents txtDataPgto As TextBox.Net.TextBoxEx
    Friend WithEvents lblComentario As System.Windows.Forms.Label
    Friend WithEvents txtComentario As TextBox.Net.TextBoxEx
    Friend WithEvents cmdGravar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdSair As Namtuk.MyCommandButtonNET

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.lblTipo = New System.Windows.Forms.Label()
        Me.cmbTipo = New System.Windows.Forms.ComboBox()
        Me.lblValor = New System.Windows.Forms.Label()
        Me.txtValor = New TextBox.Net.TextBoxEx()
        Me.lblDataPgto = New System.Windows.Forms.Label()
        Me.txtDataPgto = New TextBox.Net.TextBoxEx()
        Me.lblComentario = New System.Windows.Forms.Label()
        Me.txtComentario = New TextBox.Net.TextBoxEx()
        Me.cmdGravar = New Namtuk.MyCommandButtonNET()
        Me.cmdSair = New Namtuk.MyCommandButtonNET()
        Me.SuspendLayout()
        '
        'lblTitulo
        '
        Me.lblTitulo.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!)
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Location = New System.Drawing.Point(0, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(460, 40)
        Me.lblTitulo.Text = "Pagamento"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTipo
        '
        Me.lblTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblTipo.Location = New System.Drawing.Point(20, 60)
        Me.lblTipo.Name = "lblTipo"
        Me.lblTipo.Size = New System.Drawing.Size(120, 26)
        Me.lblTipo.Text = "Tipo:"
        '
        'cmbTipo
        '
        Me.cmbTipo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTipo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.cmbTipo.Location = New System.Drawing.Point(150, 57)
        Me.cmbTipo.Name = "cmbTipo"
        Me.cmbTipo.Size = New System.Drawing.Size(280, 28)
        Me.cmbTipo.TabIndex = 0
        '
        'lblValor
        '
        Me.lblValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblValor.Location = New System.Drawing.Point(20, 100)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(120, 26)
        Me.lblValor.Text = "Valor:"
        '
        'txtValor
        '
        Me.txtValor.CasasDecimais = CType(2, Byte)
        Me.txtValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtValor.Location = New System.Drawing.Point(150, 97)
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Size = New System.Drawing.Size(120, 26)
        Me.txtValor.TabIndex = 1
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValor.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtValor.ValorPadrao = "0,00"
        '
        'lblDataPgto
        '
        Me.lblDataPgto.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblDataPgto.Location = New System.Drawing.Point(20, 140)
        Me.lblDataPgto.Name = "lblDataPgto"
        Me.lblDataPgto.Size = New System.Drawing.Size(120, 26)
        Me.lblDataPgto.Text = "Data Pgto:"
        '
        'txtDataPgto
        '
        Me.txtDataPgto.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtDataPgto.Location = New System.Drawing.Point(150, 137)
        Me.txtDataPgto.Mascara = "__/__/____"
        Me.txtDataPgto.MaxLength = 10
        Me.txtDataPgto.Name = "txtDataPgto"
        Me.txtDataPgto.Size = New System.Drawing.Size(120, 26)
        Me.txtDataPgto.TabIndex = 2
        Me.txtDataPgto.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecInteiroPositivo
        '
        'lblComentario
        '
        Me.lblComentario.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblComentario.Location = New System.Drawing.Point(20, 180)
        Me.lblComentario.Name = "lblComentario"
        Me.lblComentario.Size = New System.Drawing.Size(120, 26)
        Me.lblComentario.Text = "Comentário:"
        '
        'txtComentario
        '
        Me.txtComentario.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtComentario.Location = New System.Drawing.Point(150, 177)
        Me.txtComentario.MaxLength = 200
        Me.txtComentario.Name = "txtComentario"
        Me.txtComentario.Size = New System.Drawing.Size(280, 26)
        Me.txtComentario.TabIndex = 3
        Me.txtComentario.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecTexto
        '
        'cmdGravar
        '
        Me.cmdGravar.Location = New System.Drawing.Point(90, 225)
        Me.cmdGravar.Name = "cmdGravar"
        Me.cmdGravar.Size = New System.Drawing.Size(130, 40)
        Me.cmdGravar.TabIndex = 4
        Me.cmdGravar.Text = "F3 - Gravar"
        '
        'cmdSair
        '
        Me.cmdSair.Location = New System.Drawing.Point(240, 225)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.Size = New System.Drawing.Size(130, 40)
        Me.cmdSair.TabIndex = 5
        Me.cmdSair.Text = "ESC - Sair"
        '
        'frmLiquidacaoCadastro
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 285)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.lblTipo)
        Me.Controls.Add(Me.cmbTipo)
        Me.Controls.Add(Me.lblValor)
        Me.Controls.Add(Me.txtValor)
        Me.Controls.Add(Me.lblDataPgto)
        Me.Controls.Add(Me.txtDataPgto)
        Me.Controls.Add(Me.lblComentario)
        Me.Controls.Add(Me.txtComentario)
        Me.Controls.Add(Me.cmdGravar)
        Me.Controls.Add(Me.cmdSair)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLiquidacaoCadastro"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Liquidação: pagamento"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
