<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLiquidacao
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
    Friend WithEvents lblDataPgto As System.Windows.Forms.Label
    Friend WithEvents txtDataPgto As TextBox.Net.TextBoxEx
    Friend WithEvents lblValor As System.Windows.Forms.Label
    Friend WithEvents txtValor As TextBox.Net.TextBoxEx
    Friend WithEvents cmdConfirmar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdSair As Namtuk.MyCommandButtonNET

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.lblDataPgto = New System.Windows.Forms.Label()
        Me.txtDataPgto = New TextBox.Net.TextBoxEx()
        Me.lblValor = New System.Windows.Forms.Label()
        Me.txtValor = New TextBox.Net.TextBoxEx()
        Me.cmdConfirmar = New Namtuk.MyCommandButtonNET()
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
        Me.lblTitulo.Size = New System.Drawing.Size(400, 40)
        Me.lblTitulo.Text = "Liquidação"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDataPgto
        '
        Me.lblDataPgto.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblDataPgto.Location = New System.Drawing.Point(20, 60)
        Me.lblDataPgto.Name = "lblDataPgto"
        Me.lblDataPgto.Size = New System.Drawing.Size(170, 26)
        Me.lblDataPgto.Text = "Data do pagamento:"
        '
        'txtDataPgto
        '
        Me.txtDataPgto.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtDataPgto.Location = New System.Drawing.Point(200, 57)
        Me.txtDataPgto.Mascara = "__/__/____"
        Me.txtDataPgto.MaxLength = 10
        Me.txtDataPgto.Name = "txtDataPgto"
        Me.txtDataPgto.Size = New System.Drawing.Size(120, 26)
        Me.txtDataPgto.TabIndex = 0
        Me.txtDataPgto.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.ecInteiroPositivo
        '
        'lblValor
        '
        Me.lblValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.lblValor.Location = New System.Drawing.Point(20, 100)
        Me.lblValor.Name = "lblValor"
        Me.lblValor.Size = New System.Drawing.Size(170, 26)
        Me.lblValor.Text = "Valor a liquidar:"
        '
        'txtValor
        '
        Me.txtValor.CasasDecimais = CType(2, Byte)
        Me.txtValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.txtValor.Location = New System.Drawing.Point(200, 97)
        Me.txtValor.Name = "txtValor"
        Me.txtValor.ReadOnly = True
        Me.txtValor.Size = New System.Drawing.Size(120, 26)
        Me.txtValor.TabStop = False
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValor.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.Numerico
        Me.txtValor.ValorPadrao = "0,00"
        '
        'cmdConfirmar
        '
        Me.cmdConfirmar.Location = New System.Drawing.Point(60, 145)
        Me.cmdConfirmar.Name = "cmdConfirmar"
        Me.cmdConfirmar.Size = New System.Drawing.Size(130, 40)
        Me.cmdConfirmar.TabIndex = 1
        Me.cmdConfirmar.Text = "F3 - Confirmar"
        '
        'cmdSair
        '
        Me.cmdSair.Location = New System.Drawing.Point(210, 145)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.Size = New System.Drawing.Size(130, 40)
        Me.cmdSair.TabIndex = 2
        Me.cmdSair.Text = "ESC - Sair"
        '
        'frmLiquidacao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 205)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.lblDataPgto)
        Me.Controls.Add(Me.txtDataPgto)
        Me.Controls.Add(Me.lblValor)
        Me.Controls.Add(Me.txtValor)
        Me.Controls.Add(Me.cmdConfirmar)
        Me.Controls.Add(Me.cmdSair)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLiquidacao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Liquidação"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
