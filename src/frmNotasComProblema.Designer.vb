<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNotasComProblema
    Inherits System.Windows.Forms.Form

    'Descartar substituições de formulário para limpar a lista de componentes.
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

    'Exigido pelo Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'OBSERVAÇÃO: o procedimento a seguir é exigido pelo Windows Form Designer
    'Pode ser modificado usando o Windows Form Designer.  
    'Não o modifique usando o editor de códigos.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNotasVagas = New TextBox.Net.TextBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtNotasComErro = New TextBox.Net.TextBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNotasPendentes = New TextBox.Net.TextBoxEx()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNotasContingencia = New TextBox.Net.TextBoxEx()
        Me.lblDataUltimaVerificacao = New System.Windows.Forms.Label()
        Me.cmdAtualizar = New Namtuk.MyCommandButtonNET()
        Me.SuspendLayout()
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.MediumBlue
        Me.Label5.Location = New System.Drawing.Point(-1, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Notas Vagas"
        '
        'txtNotasVagas
        '
        Me.txtNotasVagas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNotasVagas.Aver = ""
        Me.txtNotasVagas.BackColor = System.Drawing.SystemColors.Window
        Me.txtNotasVagas.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNotasVagas.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNotasVagas.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtNotasVagas.Base = Nothing
        Me.txtNotasVagas.CampoTela = "1"
        Me.txtNotasVagas.CasasDecimais = CType(0, Byte)
        Me.txtNotasVagas.DBCampo = ""
        Me.txtNotasVagas.Existe = False
        Me.txtNotasVagas.ListaPesquisa = ""
        Me.txtNotasVagas.Location = New System.Drawing.Point(0, 17)
        Me.txtNotasVagas.Mascara = ""
        Me.txtNotasVagas.MaxLength = 0
        Me.txtNotasVagas.MinLength = 0
        Me.txtNotasVagas.Multiline = True
        Me.txtNotasVagas.Name = "txtNotasVagas"
        Me.txtNotasVagas.Obrigatorio = False
        Me.txtNotasVagas.PermiteNegativo = False
        Me.txtNotasVagas.ReadOnly = True
        Me.txtNotasVagas.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtNotasVagas.SimularEnter = True
        Me.txtNotasVagas.Size = New System.Drawing.Size(513, 88)
        Me.txtNotasVagas.Sql = "PDVTerminal"
        Me.txtNotasVagas.Tabela = Nothing
        Me.txtNotasVagas.TabIndex = 10
        Me.txtNotasVagas.TabStop = False
        Me.txtNotasVagas.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.TYPE_NAO_DEFINIDO
        Me.txtNotasVagas.txtNome = Nothing
        Me.txtNotasVagas.ValorPadrao = ""
        Me.txtNotasVagas.Value = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(-1, 108)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 13)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Notas com Erro"
        '
        'txtNotasComErro
        '
        Me.txtNotasComErro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNotasComErro.Aver = ""
        Me.txtNotasComErro.BackColor = System.Drawing.SystemColors.Window
        Me.txtNotasComErro.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNotasComErro.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNotasComErro.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtNotasComErro.Base = Nothing
        Me.txtNotasComErro.CampoTela = "1"
        Me.txtNotasComErro.CasasDecimais = CType(0, Byte)
        Me.txtNotasComErro.DBCampo = ""
        Me.txtNotasComErro.Existe = False
        Me.txtNotasComErro.ListaPesquisa = ""
        Me.txtNotasComErro.Location = New System.Drawing.Point(0, 122)
        Me.txtNotasComErro.Mascara = ""
        Me.txtNotasComErro.MaxLength = 0
        Me.txtNotasComErro.MinLength = 0
        Me.txtNotasComErro.Multiline = True
        Me.txtNotasComErro.Name = "txtNotasComErro"
        Me.txtNotasComErro.Obrigatorio = False
        Me.txtNotasComErro.PermiteNegativo = False
        Me.txtNotasComErro.ReadOnly = True
        Me.txtNotasComErro.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtNotasComErro.SimularEnter = True
        Me.txtNotasComErro.Size = New System.Drawing.Size(513, 88)
        Me.txtNotasComErro.Sql = "PDVTerminal"
        Me.txtNotasComErro.Tabela = Nothing
        Me.txtNotasComErro.TabIndex = 12
        Me.txtNotasComErro.TabStop = False
        Me.txtNotasComErro.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.TYPE_NAO_DEFINIDO
        Me.txtNotasComErro.txtNome = Nothing
        Me.txtNotasComErro.ValorPadrao = ""
        Me.txtNotasComErro.Value = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(-1, 318)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(335, 13)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "Notas Geradas - Aguardando Retorno - Retorno Pendente"
        '
        'txtNotasPendentes
        '
        Me.txtNotasPendentes.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNotasPendentes.Aver = ""
        Me.txtNotasPendentes.BackColor = System.Drawing.SystemColors.Window
        Me.txtNotasPendentes.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNotasPendentes.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNotasPendentes.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtNotasPendentes.Base = Nothing
        Me.txtNotasPendentes.CampoTela = "1"
        Me.txtNotasPendentes.CasasDecimais = CType(0, Byte)
        Me.txtNotasPendentes.DBCampo = ""
        Me.txtNotasPendentes.Existe = False
        Me.txtNotasPendentes.ListaPesquisa = ""
        Me.txtNotasPendentes.Location = New System.Drawing.Point(0, 332)
        Me.txtNotasPendentes.Mascara = ""
        Me.txtNotasPendentes.MaxLength = 0
        Me.txtNotasPendentes.MinLength = 0
        Me.txtNotasPendentes.Multiline = True
        Me.txtNotasPendentes.Name = "txtNotasPendentes"
        Me.txtNotasPendentes.Obrigatorio = False
        Me.txtNotasPendentes.PermiteNegativo = False
        Me.txtNotasPendentes.ReadOnly = True
        Me.txtNotasPendentes.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtNotasPendentes.SimularEnter = True
        Me.txtNotasPendentes.Size = New System.Drawing.Size(513, 88)
        Me.txtNotasPendentes.Sql = "PDVTerminal"
        Me.txtNotasPendentes.Tabela = Nothing
        Me.txtNotasPendentes.TabIndex = 14
        Me.txtNotasPendentes.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.TYPE_NAO_DEFINIDO
        Me.txtNotasPendentes.txtNome = Nothing
        Me.txtNotasPendentes.ValorPadrao = ""
        Me.txtNotasPendentes.Value = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(-1, 213)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(138, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Notas em Contingência"
        '
        'txtNotasContingencia
        '
        Me.txtNotasContingencia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNotasContingencia.Aver = ""
        Me.txtNotasContingencia.BackColor = System.Drawing.SystemColors.Window
        Me.txtNotasContingencia.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtNotasContingencia.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtNotasContingencia.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtNotasContingencia.Base = Nothing
        Me.txtNotasContingencia.CampoTela = "1"
        Me.txtNotasContingencia.CasasDecimais = CType(0, Byte)
        Me.txtNotasContingencia.DBCampo = ""
        Me.txtNotasContingencia.Existe = False
        Me.txtNotasContingencia.ListaPesquisa = ""
        Me.txtNotasContingencia.Location = New System.Drawing.Point(0, 227)
        Me.txtNotasContingencia.Mascara = ""
        Me.txtNotasContingencia.MaxLength = 0
        Me.txtNotasContingencia.MinLength = 0
        Me.txtNotasContingencia.Multiline = True
        Me.txtNotasContingencia.Name = "txtNotasContingencia"
        Me.txtNotasContingencia.Obrigatorio = False
        Me.txtNotasContingencia.PermiteNegativo = False
        Me.txtNotasContingencia.ReadOnly = True
        Me.txtNotasContingencia.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtNotasContingencia.SimularEnter = True
        Me.txtNotasContingencia.Size = New System.Drawing.Size(513, 88)
        Me.txtNotasContingencia.Sql = "PDVTerminal"
        Me.txtNotasContingencia.Tabela = Nothing
        Me.txtNotasContingencia.TabIndex = 16
        Me.txtNotasContingencia.TabStop = False
        Me.txtNotasContingencia.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.TYPE_NAO_DEFINIDO
        Me.txtNotasContingencia.txtNome = Nothing
        Me.txtNotasContingencia.ValorPadrao = ""
        Me.txtNotasContingencia.Value = ""
        '
        'lblDataUltimaVerificacao
        '
        Me.lblDataUltimaVerificacao.Location = New System.Drawing.Point(84, 3)
        Me.lblDataUltimaVerificacao.Name = "lblDataUltimaVerificacao"
        Me.lblDataUltimaVerificacao.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.lblDataUltimaVerificacao.Size = New System.Drawing.Size(428, 12)
        Me.lblDataUltimaVerificacao.TabIndex = 18
        Me.lblDataUltimaVerificacao.Text = "Última verificação "
        '
        'cmdAtualizar
        '
        Me.cmdAtualizar.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer), CType(CType(221, Byte), Integer))
        Me.cmdAtualizar.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(244, Byte), Integer))
        Me.cmdAtualizar.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(152, Byte), Integer), CType(CType(209, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.cmdAtualizar.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdAtualizar.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(190, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(253, Byte), Integer))
        Me.cmdAtualizar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAtualizar.BorderColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer), CType(CType(112, Byte), Integer))
        Me.cmdAtualizar.Depth = CType(2, Short)
        Me.cmdAtualizar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecEventDown
        Me.cmdAtualizar.DropDownPicture = Nothing
        Me.cmdAtualizar.DropDownWidth = CType(18, Short)
        Me.cmdAtualizar.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAtualizar.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAtualizar.ForeColorDisabled = System.Drawing.SystemColors.GrayText
        Me.cmdAtualizar.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.cmdAtualizar.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.cmdAtualizar.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.cmdAtualizar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAtualizar.Image = Nothing
        Me.cmdAtualizar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAtualizar.ImageDisabled = Nothing
        Me.cmdAtualizar.ImageDown = Nothing
        Me.cmdAtualizar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecImageEffectNone
        Me.cmdAtualizar.ImageFocus = Nothing
        Me.cmdAtualizar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdAtualizar.ImageOver = Nothing
        Me.cmdAtualizar.Location = New System.Drawing.Point(194, 424)
        Me.cmdAtualizar.Name = "cmdAtualizar"
        Me.cmdAtualizar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdAtualizar.Size = New System.Drawing.Size(113, 25)
        Me.cmdAtualizar.TabIndex = 20
        Me.cmdAtualizar.Text = "Atualizar"
        Me.cmdAtualizar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecTextEffectNone
        Me.cmdAtualizar.TextEffectSize = CType(1.0!, Single)
        Me.cmdAtualizar.TextFadeCycle = CType(-1, Short)
        Me.cmdAtualizar.TextFadeSpeed = CType(10, Short)
        Me.cmdAtualizar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAtualizar.UseVisualStyleBackColor = False
        '
        'frmNotasComProblema
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(513, 453)
        Me.Controls.Add(Me.cmdAtualizar)
        Me.Controls.Add(Me.lblDataUltimaVerificacao)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtNotasContingencia)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNotasPendentes)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtNotasComErro)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtNotasVagas)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNotasComProblema"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Numerações com Problema - VERIFIQUE"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label5 As Label
    Friend WithEvents txtNotasVagas As TextBox.Net.TextBoxEx
    Friend WithEvents Label1 As Label
    Friend WithEvents txtNotasComErro As TextBox.Net.TextBoxEx
    Friend WithEvents Label2 As Label
    Friend WithEvents txtNotasPendentes As TextBox.Net.TextBoxEx
    Friend WithEvents Label3 As Label
    Friend WithEvents txtNotasContingencia As TextBox.Net.TextBoxEx
    Friend WithEvents lblDataUltimaVerificacao As Label
    Friend WithEvents cmdAtualizar As Namtuk.MyCommandButtonNET
End Class
