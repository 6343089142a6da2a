<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVisualizar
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
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdSalvar = New System.Windows.Forms.Button()
        Me.Web = New System.Windows.Forms.WebBrowser()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.List1 = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Tab3 = New System.Windows.Forms.TabPage()
        Me.cmdVerErro = New System.Windows.Forms.Button()
        Me.txtErro1 = New System.Windows.Forms.TextBox()
        Me.List2 = New System.Windows.Forms.ListBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.txtErro2 = New System.Windows.Forms.TextBox()
        Me.List = New System.Windows.Forms.ListBox()
        Me.ofdSalvarXML = New System.Windows.Forms.SaveFileDialog()
        Me.cmdFechar = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Tab3.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.Tab3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(11, 15)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(738, 467)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.cmdSalvar)
        Me.TabPage1.Controls.Add(Me.Web)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(730, 441)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "XML"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Red
        Me.Label3.Location = New System.Drawing.Point(10, 415)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(168, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Ctrl + F     Para  pesquisar no XML"
        '
        'cmdSalvar
        '
        Me.cmdSalvar.Location = New System.Drawing.Point(573, 415)
        Me.cmdSalvar.Name = "cmdSalvar"
        Me.cmdSalvar.Size = New System.Drawing.Size(154, 23)
        Me.cmdSalvar.TabIndex = 1
        Me.cmdSalvar.Text = "Salvar XML Distribuição"
        Me.cmdSalvar.UseVisualStyleBackColor = True
        '
        'Web
        '
        Me.Web.Dock = System.Windows.Forms.DockStyle.Top
        Me.Web.Location = New System.Drawing.Point(3, 3)
        Me.Web.MinimumSize = New System.Drawing.Size(20, 20)
        Me.Web.Name = "Web"
        Me.Web.Size = New System.Drawing.Size(724, 406)
        Me.Web.TabIndex = 0
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.List1)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.DataGridView1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(730, 441)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "XSD"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'List1
        '
        Me.List1.FormattingEnabled = True
        Me.List1.Location = New System.Drawing.Point(2, 22)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(150, 407)
        Me.List1.TabIndex = 20
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(152, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(151, 13)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Dados da Tabela Selecionada"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(-1, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Tabelas do XSD"
        '
        'DataGridView1
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.Location = New System.Drawing.Point(155, 24)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(568, 405)
        Me.DataGridView1.TabIndex = 17
        '
        'Tab3
        '
        Me.Tab3.Controls.Add(Me.cmdVerErro)
        Me.Tab3.Controls.Add(Me.txtErro1)
        Me.Tab3.Controls.Add(Me.List2)
        Me.Tab3.Location = New System.Drawing.Point(4, 22)
        Me.Tab3.Name = "Tab3"
        Me.Tab3.Padding = New System.Windows.Forms.Padding(3)
        Me.Tab3.Size = New System.Drawing.Size(730, 441)
        Me.Tab3.TabIndex = 2
        Me.Tab3.Text = "LOG/ERROS"
        Me.Tab3.UseVisualStyleBackColor = True
        '
        'cmdVerErro
        '
        Me.cmdVerErro.Location = New System.Drawing.Point(3, 338)
        Me.cmdVerErro.Name = "cmdVerErro"
        Me.cmdVerErro.Size = New System.Drawing.Size(144, 22)
        Me.cmdVerErro.TabIndex = 3
        Me.cmdVerErro.Text = "Ver erro no XML"
        Me.cmdVerErro.UseVisualStyleBackColor = True
        '
        'txtErro1
        '
        Me.txtErro1.Location = New System.Drawing.Point(3, 366)
        Me.txtErro1.Multiline = True
        Me.txtErro1.Name = "txtErro1"
        Me.txtErro1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtErro1.Size = New System.Drawing.Size(721, 74)
        Me.txtErro1.TabIndex = 2
        '
        'List2
        '
        Me.List2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.List2.FormattingEnabled = True
        Me.List2.HorizontalScrollbar = True
        Me.List2.Location = New System.Drawing.Point(3, 6)
        Me.List2.Name = "List2"
        Me.List2.ScrollAlwaysVisible = True
        Me.List2.Size = New System.Drawing.Size(721, 329)
        Me.List2.TabIndex = 1
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.txtErro2)
        Me.TabPage4.Controls.Add(Me.List)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(730, 441)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "XML Numerado"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'txtErro2
        '
        Me.txtErro2.Location = New System.Drawing.Point(3, 380)
        Me.txtErro2.Multiline = True
        Me.txtErro2.Name = "txtErro2"
        Me.txtErro2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtErro2.Size = New System.Drawing.Size(725, 55)
        Me.txtErro2.TabIndex = 3
        '
        'List
        '
        Me.List.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.List.FormattingEnabled = True
        Me.List.HorizontalScrollbar = True
        Me.List.ItemHeight = 14
        Me.List.Location = New System.Drawing.Point(3, 6)
        Me.List.Name = "List"
        Me.List.ScrollAlwaysVisible = True
        Me.List.Size = New System.Drawing.Size(725, 368)
        Me.List.TabIndex = 0
        '
        'ofdSalvarXML
        '
        Me.ofdSalvarXML.Filter = "NF-e XML|*nfe.xml|Todos os arquivos|*.*"
        '
        'cmdFechar
        '
        Me.cmdFechar.Location = New System.Drawing.Point(652, 484)
        Me.cmdFechar.Name = "cmdFechar"
        Me.cmdFechar.Size = New System.Drawing.Size(97, 30)
        Me.cmdFechar.TabIndex = 1
        Me.cmdFechar.Text = "Fechar"
        Me.cmdFechar.UseVisualStyleBackColor = True
        '
        'frmVisualizar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.ClientSize = New System.Drawing.Size(755, 518)
        Me.Controls.Add(Me.cmdFechar)
        Me.Controls.Add(Me.TabControl1)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.Name = "frmVisualizar"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Visualizar XML"
        Me.TopMost = True
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Tab3.ResumeLayout(False)
        Me.Tab3.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Web As System.Windows.Forms.WebBrowser
    Friend WithEvents Tab3 As System.Windows.Forms.TabPage
    Friend WithEvents List1 As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents cmdSalvar As System.Windows.Forms.Button
    Friend WithEvents ofdSalvarXML As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents List As System.Windows.Forms.ListBox
    Friend WithEvents List2 As System.Windows.Forms.ListBox
    Friend WithEvents txtErro1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdVerErro As System.Windows.Forms.Button
    Friend WithEvents txtErro2 As System.Windows.Forms.TextBox
    Friend WithEvents cmdFechar As System.Windows.Forms.Button
End Class
