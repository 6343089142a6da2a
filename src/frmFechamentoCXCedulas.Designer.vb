<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFechamentoCXCedulas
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtQuantidade = New TextBox.Net.TextBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtValor = New TextBox.Net.TextBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTotal = New TextBox.Net.TextBoxEx()
        Me.lblTrocoFalta = New System.Windows.Forms.Label()
        Me.grdGrid = New System.Windows.Forms.DataGridView()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.pnItens = New System.Windows.Forms.Panel()
        Me.cmdSair = New System.Windows.Forms.PictureBox()
        CType(Me.grdGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdSair, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtQuantidade
        '
        Me.txtQuantidade.Aver = "QUANTIDADE"
        Me.txtQuantidade.BackColor = System.Drawing.SystemColors.Window
        Me.txtQuantidade.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtQuantidade.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtQuantidade.BackColorObrigatorio = System.Drawing.SystemColors.Window
        Me.txtQuantidade.Base = Nothing
        Me.txtQuantidade.CampoTela = "1"
        Me.txtQuantidade.CasasDecimais = CType(0, Byte)
        Me.txtQuantidade.DBCampo = ""
        Me.txtQuantidade.Existe = False
        Me.txtQuantidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuantidade.ListaPesquisa = ""
        Me.txtQuantidade.Location = New System.Drawing.Point(117, 52)
        Me.txtQuantidade.Mascara = ""
        Me.txtQuantidade.MinLength = 0
        Me.txtQuantidade.Name = "txtQuantidade"
        Me.txtQuantidade.Obrigatorio = True
        Me.txtQuantidade.PermiteNegativo = False
        Me.txtQuantidade.Service = Nothing
        Me.txtQuantidade.SimularEnter = True
        Me.txtQuantidade.Size = New System.Drawing.Size(57, 29)
        Me.txtQuantidade.Sql = "Select * from T Where Codigo = ?"
        Me.txtQuantidade.SQLite = False
        Me.txtQuantidade.Tabela = Nothing
        Me.txtQuantidade.TabIndex = 23
        Me.txtQuantidade.Text = "1"
        Me.txtQuantidade.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtQuantidade.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.TypeNumber
        Me.txtQuantidade.txtNome = Nothing
        Me.txtQuantidade.ValorPadrao = "1"
        Me.txtQuantidade.Value = "1"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(5, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(113, 24)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Quantidade:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtValor
        '
        Me.txtValor.Aver = "VALOR CÉDULA"
        Me.txtValor.BackColor = System.Drawing.SystemColors.Window
        Me.txtValor.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtValor.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtValor.BackColorObrigatorio = System.Drawing.SystemColors.Window
        Me.txtValor.Base = Nothing
        Me.txtValor.CampoTela = "1"
        Me.txtValor.CasasDecimais = CType(2, Byte)
        Me.txtValor.DBCampo = ""
        Me.txtValor.Existe = False
        Me.txtValor.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValor.ListaPesquisa = ""
        Me.txtValor.Location = New System.Drawing.Point(254, 52)
        Me.txtValor.Mascara = ""
        Me.txtValor.MaxLength = 15
        Me.txtValor.MinLength = 0
        Me.txtValor.Name = "txtValor"
        Me.txtValor.Obrigatorio = True
        Me.txtValor.PermiteNegativo = False
        Me.txtValor.Service = Nothing
        Me.txtValor.SimularEnter = True
        Me.txtValor.Size = New System.Drawing.Size(82, 29)
        Me.txtValor.Sql = "Select * from T Where Codigo = ?"
        Me.txtValor.SQLite = False
        Me.txtValor.Tabela = Nothing
        Me.txtValor.TabIndex = 24
        Me.txtValor.Text = "0,00"
        Me.txtValor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtValor.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.TypeNumber
        Me.txtValor.txtNome = Nothing
        Me.txtValor.ValorPadrao = "0,00"
        Me.txtValor.Value = "0,00"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(198, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 24)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Valor:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTotal
        '
        Me.txtTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotal.Aver = ""
        Me.txtTotal.BackColor = System.Drawing.SystemColors.Window
        Me.txtTotal.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTotal.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtTotal.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtTotal.Base = Nothing
        Me.txtTotal.CampoTela = "1"
        Me.txtTotal.CasasDecimais = CType(2, Byte)
        Me.txtTotal.DBCampo = ""
        Me.txtTotal.Existe = False
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.ForeColor = System.Drawing.Color.Blue
        Me.txtTotal.ListaPesquisa = ""
        Me.txtTotal.Location = New System.Drawing.Point(273, 361)
        Me.txtTotal.Mascara = ""
        Me.txtTotal.MinLength = 0
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Obrigatorio = False
        Me.txtTotal.PermiteNegativo = False
        Me.txtTotal.ReadOnly = True
        Me.txtTotal.Service = Nothing
        Me.txtTotal.SimularEnter = True
        Me.txtTotal.Size = New System.Drawing.Size(108, 29)
        Me.txtTotal.Sql = "Select * from T Where Codigo = ?"
        Me.txtTotal.SQLite = False
        Me.txtTotal.Tabela = Nothing
        Me.txtTotal.TabIndex = 29
        Me.txtTotal.TabStop = False
        Me.txtTotal.Text = "0,00"
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotal.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.TypeNumber
        Me.txtTotal.txtNome = Nothing
        Me.txtTotal.ValorPadrao = "0,00"
        Me.txtTotal.Value = "0,00"
        '
        'lblTrocoFalta
        '
        Me.lblTrocoFalta.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTrocoFalta.AutoSize = True
        Me.lblTrocoFalta.BackColor = System.Drawing.Color.White
        Me.lblTrocoFalta.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrocoFalta.ForeColor = System.Drawing.Color.Black
        Me.lblTrocoFalta.Location = New System.Drawing.Point(208, 364)
        Me.lblTrocoFalta.Name = "lblTrocoFalta"
        Me.lblTrocoFalta.Size = New System.Drawing.Size(62, 24)
        Me.lblTrocoFalta.TabIndex = 28
        Me.lblTrocoFalta.Text = "Total:"
        Me.lblTrocoFalta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grdGrid
        '
        Me.grdGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdGrid.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllCells
        Me.grdGrid.BackgroundColor = System.Drawing.Color.White
        Me.grdGrid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdGrid.Location = New System.Drawing.Point(2, 87)
        Me.grdGrid.Name = "grdGrid"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdGrid.Size = New System.Drawing.Size(389, 269)
        Me.grdGrid.TabIndex = 30
        Me.grdGrid.TabStop = False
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
        Me.lblTitulo.Size = New System.Drawing.Size(393, 44)
        Me.lblTitulo.TabIndex = 101
        Me.lblTitulo.Text = "Contador de cédulas"
        Me.lblTitulo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnItens
        '
        Me.pnItens.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnItens.AutoScroll = True
        Me.pnItens.BackColor = System.Drawing.Color.White
        Me.pnItens.Location = New System.Drawing.Point(1, 45)
        Me.pnItens.Name = "pnItens"
        Me.pnItens.Size = New System.Drawing.Size(391, 353)
        Me.pnItens.TabIndex = 102
        '
        'cmdSair
        '
        Me.cmdSair.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSair.Image = My.Resources.Resources.Excluir_24
        Me.cmdSair.Location = New System.Drawing.Point(367, 2)
        Me.cmdSair.Name = "cmdSair"
        Me.cmdSair.Size = New System.Drawing.Size(24, 23)
        Me.cmdSair.TabIndex = 105
        Me.cmdSair.TabStop = False
        Me.cmdSair.Visible = False
        '
        'frmFechamentoCXCedulas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.ClientSize = New System.Drawing.Size(393, 399)
        Me.Controls.Add(Me.cmdSair)
        Me.Controls.Add(Me.txtQuantidade)
        Me.Controls.Add(Me.txtValor)
        Me.Controls.Add(Me.lblTitulo)
        Me.Controls.Add(Me.grdGrid)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.lblTrocoFalta)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.pnItens)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFechamentoCXCedulas"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Contador de cédulas"
        CType(Me.grdGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdSair, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtQuantidade As TextBox.Net.TextBoxEx
    Friend WithEvents Label1 As Label
    Friend WithEvents txtValor As TextBox.Net.TextBoxEx
    Friend WithEvents Label2 As Label
    Friend WithEvents txtTotal As TextBox.Net.TextBoxEx
    Friend WithEvents lblTrocoFalta As Label
    Friend WithEvents grdGrid As DataGridView
    Friend WithEvents lblTitulo As Label
    Friend WithEvents pnItens As Panel
    Friend WithEvents cmdSair As PictureBox
End Class
