<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUtilizaDadosTransacaoAnterior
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
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cmdConfirmar = New Namtuk.MyCommandButtonNET()
        Me.cmdCancelar = New Namtuk.MyCommandButtonNET()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.lblMensagem = New System.Windows.Forms.Label()
        Me.lblCondicaoPgto = New System.Windows.Forms.Label()
        Me.grdGrid = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.grdGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdConfirmar
        '
        Me.cmdConfirmar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdConfirmar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecUseControlStyle
        Me.cmdConfirmar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdConfirmar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdConfirmar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdConfirmar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdConfirmar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdConfirmar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdConfirmar.BorderColor = System.Drawing.Color.Red
        Me.cmdConfirmar.Depth = CType(2, Short)
        Me.cmdConfirmar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecHover
        Me.cmdConfirmar.DropDownPicture = Nothing
        Me.cmdConfirmar.DropDownWidth = CType(18, Short)
        Me.cmdConfirmar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdConfirmar.ForeColor = System.Drawing.Color.White
        Me.cmdConfirmar.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdConfirmar.ForeColorDown = System.Drawing.Color.White
        Me.cmdConfirmar.ForeColorFocus = System.Drawing.Color.White
        Me.cmdConfirmar.ForeColorOver = System.Drawing.Color.White
        Me.cmdConfirmar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdConfirmar.Image = Nothing
        Me.cmdConfirmar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdConfirmar.ImageDisabled = Nothing
        Me.cmdConfirmar.ImageDown = Nothing
        Me.cmdConfirmar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdConfirmar.ImageFocus = Nothing
        Me.cmdConfirmar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdConfirmar.ImageOver = Nothing
        Me.cmdConfirmar.Location = New System.Drawing.Point(187, 364)
        Me.cmdConfirmar.Name = "cmdConfirmar"
        Me.cmdConfirmar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdConfirmar.Size = New System.Drawing.Size(180, 43)
        Me.cmdConfirmar.TabIndex = 68
        Me.cmdConfirmar.Text = "Confirmar"
        Me.cmdConfirmar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecTextNormal
        Me.cmdConfirmar.TextEffectSize = 1.0!
        Me.cmdConfirmar.TextFadeCycle = CType(-1, Short)
        Me.cmdConfirmar.TextFadeSpeed = CType(10, Short)
        Me.cmdConfirmar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdConfirmar.UseVisualStyleBackColor = False
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdCancelar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecUseControlStyle
        Me.cmdCancelar.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDisabled = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorDown = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorFocus = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackColorOver = System.Drawing.Color.DarkSlateBlue
        Me.cmdCancelar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdCancelar.BorderColor = System.Drawing.Color.Red
        Me.cmdCancelar.Depth = CType(2, Short)
        Me.cmdCancelar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecHover
        Me.cmdCancelar.DropDownPicture = Nothing
        Me.cmdCancelar.DropDownWidth = CType(18, Short)
        Me.cmdCancelar.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelar.ForeColor = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorDown = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorFocus = System.Drawing.Color.White
        Me.cmdCancelar.ForeColorOver = System.Drawing.Color.White
        Me.cmdCancelar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdCancelar.Image = Nothing
        Me.cmdCancelar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCancelar.ImageDisabled = Nothing
        Me.cmdCancelar.ImageDown = Nothing
        Me.cmdCancelar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdCancelar.ImageFocus = Nothing
        Me.cmdCancelar.ImageOffset = New System.Drawing.Point(3, 0)
        Me.cmdCancelar.ImageOver = Nothing
        Me.cmdCancelar.Location = New System.Drawing.Point(371, 364)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdCancelar.Size = New System.Drawing.Size(180, 43)
        Me.cmdCancelar.TabIndex = 71
        Me.cmdCancelar.TabStop = False
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecTextNormal
        Me.cmdCancelar.TextEffectSize = 1.0!
        Me.cmdCancelar.TextFadeCycle = CType(-1, Short)
        Me.cmdCancelar.TextFadeSpeed = CType(10, Short)
        Me.cmdCancelar.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdCancelar.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.Label3.Location = New System.Drawing.Point(1, 362)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(735, 47)
        Me.Label3.TabIndex = 72
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitulo
        '
        Me.lblTitulo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitulo.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.lblTitulo.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitulo.ForeColor = System.Drawing.Color.White
        Me.lblTitulo.Location = New System.Drawing.Point(0, 0)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(737, 44)
        Me.lblTitulo.TabIndex = 69
        Me.lblTitulo.Text = "lblTitulo.Text "
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMensagem
        '
        Me.lblMensagem.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblMensagem.BackColor = System.Drawing.Color.White
        Me.lblMensagem.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMensagem.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblMensagem.Location = New System.Drawing.Point(1, 44)
        Me.lblMensagem.Name = "lblMensagem"
        Me.lblMensagem.Size = New System.Drawing.Size(735, 317)
        Me.lblMensagem.TabIndex = 70
        Me.lblMensagem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCondicaoPgto
        '
        Me.lblCondicaoPgto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblCondicaoPgto.BackColor = System.Drawing.Color.White
        Me.lblCondicaoPgto.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCondicaoPgto.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblCondicaoPgto.Location = New System.Drawing.Point(2, 44)
        Me.lblCondicaoPgto.Name = "lblCondicaoPgto"
        Me.lblCondicaoPgto.Size = New System.Drawing.Size(734, 29)
        Me.lblCondicaoPgto.TabIndex = 73
        Me.lblCondicaoPgto.Text = "lblCondicaoPgto"
        Me.lblCondicaoPgto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdGrid
        '
        Me.grdGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdGrid.BackgroundColor = System.Drawing.Color.White
        Me.grdGrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdGrid.DefaultCellStyle = DataGridViewCellStyle4
        Me.grdGrid.Location = New System.Drawing.Point(1, 76)
        Me.grdGrid.Name = "grdGrid"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.grdGrid.Size = New System.Drawing.Size(735, 285)
        Me.grdGrid.TabIndex = 74
        Me.grdGrid.TabStop = False
        '
        'Column1
        '
        Me.Column1.HeaderText = "Column1"
        Me.Column1.Name = "Column1"
        Me.Column1.Width = 278
        '
        'frmUtilizaDadosTransacaoAnterior
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(737, 410)
        Me.Controls.Add(Me.grdGrid)
        Me.Controls.Add(Me.lblCondicaoPgto)
        Me.Controls.Add(Me.cmdConfirmar)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.lblMensagem)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUtilizaDadosTransacaoAnterior"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmUtilizaDadosTransacaoAnterior"
        CType(Me.grdGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdConfirmar As Namtuk.MyCommandButtonNET
    Friend WithEvents cmdCancelar As Namtuk.MyCommandButtonNET
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents lblMensagem As System.Windows.Forms.Label
    Friend WithEvents lblCondicaoPgto As System.Windows.Forms.Label
    Friend WithEvents grdGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
