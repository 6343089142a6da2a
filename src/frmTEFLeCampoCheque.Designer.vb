<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTEFLeCampoCheque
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
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdCancelar = New System.Windows.Forms.Button()
        Me.cmdAnterior = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.txtComp = New TextBox.Net.TextBoxEx()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCampo = New TextBox.Net.TextBoxEx()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtBanco = New TextBox.Net.TextBoxEx()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtAgencia = New TextBox.Net.TextBoxEx()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtC1 = New TextBox.Net.TextBoxEx()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtContaCorrente = New TextBox.Net.TextBoxEx()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtC2 = New TextBox.Net.TextBoxEx()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCheque = New TextBox.Net.TextBoxEx()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtC3 = New TextBox.Net.TextBoxEx()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblTefDedicado = New Namtuk.MyCommandButtonNET()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Label3.Location = New System.Drawing.Point(48, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(344, 13)
        Me.Label3.TabIndex = 92
        Me.Label3.Text = "Posicione o cursor no campo CMC7 e passe o DOCUMENTO na leitora"
        '
        'cmdCancelar
        '
        Me.cmdCancelar.Location = New System.Drawing.Point(454, 359)
        Me.cmdCancelar.Name = "cmdCancelar"
        Me.cmdCancelar.Size = New System.Drawing.Size(118, 34)
        Me.cmdCancelar.TabIndex = 11
        Me.cmdCancelar.Text = "Cancelar"
        Me.cmdCancelar.UseVisualStyleBackColor = True
        '
        'cmdAnterior
        '
        Me.cmdAnterior.Location = New System.Drawing.Point(330, 359)
        Me.cmdAnterior.Name = "cmdAnterior"
        Me.cmdAnterior.Size = New System.Drawing.Size(118, 34)
        Me.cmdAnterior.TabIndex = 10
        Me.cmdAnterior.Text = "Anterior"
        Me.cmdAnterior.UseVisualStyleBackColor = True
        '
        'cmdOK
        '
        Me.cmdOK.Location = New System.Drawing.Point(206, 359)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(118, 34)
        Me.cmdOK.TabIndex = 9
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'txtComp
        '
        Me.txtComp.Aver = ""
        Me.txtComp.BackColor = System.Drawing.SystemColors.Window
        Me.txtComp.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtComp.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtComp.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtComp.Base = Nothing
        Me.txtComp.CampoTela = "1"
        Me.txtComp.CasasDecimais = CType(0, Byte)
        Me.txtComp.DBCampo = ""
        Me.txtComp.Existe = False
        Me.txtComp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtComp.ListaPesquisa = ""
        Me.txtComp.Location = New System.Drawing.Point(96, 133)
        Me.txtComp.Mascara = ""
        Me.txtComp.MaxLength = 3
        Me.txtComp.MinLength = 0
        Me.txtComp.Name = "txtComp"
        Me.txtComp.Obrigatorio = False
        Me.txtComp.PermiteNegativo = False
        Me.txtComp.Service = Nothing
        Me.txtComp.SimularEnter = True
        Me.txtComp.Size = New System.Drawing.Size(65, 20)
        Me.txtComp.Sql = "Select * from T Where Codigo = ?"
        Me.txtComp.SQLite = False
        Me.txtComp.Tabela = Nothing
        Me.txtComp.TabIndex = 1
        Me.txtComp.Text = "0"
        Me.txtComp.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtComp.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.tpInteger
        Me.txtComp.txtNome = Nothing
        Me.txtComp.ValorPadrao = "0"
        Me.txtComp.Value = "0"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 136)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(78, 13)
        Me.Label2.TabIndex = 91
        Me.Label2.Text = "Compensação:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCampo
        '
        Me.txtCampo.Aver = ""
        Me.txtCampo.BackColor = System.Drawing.SystemColors.Window
        Me.txtCampo.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCampo.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtCampo.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCampo.Base = Nothing
        Me.txtCampo.CampoTela = "1"
        Me.txtCampo.CasasDecimais = CType(0, Byte)
        Me.txtCampo.DBCampo = ""
        Me.txtCampo.Existe = False
        Me.txtCampo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCampo.ListaPesquisa = ""
        Me.txtCampo.Location = New System.Drawing.Point(51, 85)
        Me.txtCampo.Mascara = ""
        Me.txtCampo.MinLength = 0
        Me.txtCampo.Name = "txtCampo"
        Me.txtCampo.Obrigatorio = False
        Me.txtCampo.PermiteNegativo = False
        Me.txtCampo.Service = Nothing
        Me.txtCampo.SimularEnter = True
        Me.txtCampo.Size = New System.Drawing.Size(526, 20)
        Me.txtCampo.Sql = "Select * from T Where Codigo = ?"
        Me.txtCampo.SQLite = False
        Me.txtCampo.Tabela = Nothing
        Me.txtCampo.TabIndex = 0
        Me.txtCampo.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.tpText
        Me.txtCampo.txtNome = Nothing
        Me.txtCampo.ValorPadrao = ""
        Me.txtCampo.Value = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 88)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 90
        Me.Label1.Text = "CMC7:"
        '
        'txtBanco
        '
        Me.txtBanco.Aver = ""
        Me.txtBanco.BackColor = System.Drawing.SystemColors.Window
        Me.txtBanco.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtBanco.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtBanco.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtBanco.Base = Nothing
        Me.txtBanco.CampoTela = "1"
        Me.txtBanco.CasasDecimais = CType(0, Byte)
        Me.txtBanco.DBCampo = ""
        Me.txtBanco.Existe = False
        Me.txtBanco.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBanco.ListaPesquisa = ""
        Me.txtBanco.Location = New System.Drawing.Point(96, 157)
        Me.txtBanco.Mascara = ""
        Me.txtBanco.MaxLength = 3
        Me.txtBanco.MinLength = 0
        Me.txtBanco.Name = "txtBanco"
        Me.txtBanco.Obrigatorio = False
        Me.txtBanco.PermiteNegativo = False
        Me.txtBanco.Service = Nothing
        Me.txtBanco.SimularEnter = True
        Me.txtBanco.Size = New System.Drawing.Size(65, 20)
        Me.txtBanco.Sql = "Select * from T Where Codigo = ?"
        Me.txtBanco.SQLite = False
        Me.txtBanco.Tabela = Nothing
        Me.txtBanco.TabIndex = 2
        Me.txtBanco.Text = "0"
        Me.txtBanco.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtBanco.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.tpInteger
        Me.txtBanco.txtNome = Nothing
        Me.txtBanco.ValorPadrao = "0"
        Me.txtBanco.Value = "0"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(49, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 94
        Me.Label4.Text = "Banco:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAgencia
        '
        Me.txtAgencia.Aver = ""
        Me.txtAgencia.BackColor = System.Drawing.SystemColors.Window
        Me.txtAgencia.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAgencia.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtAgencia.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtAgencia.Base = Nothing
        Me.txtAgencia.CampoTela = "1"
        Me.txtAgencia.CasasDecimais = CType(0, Byte)
        Me.txtAgencia.DBCampo = ""
        Me.txtAgencia.Existe = False
        Me.txtAgencia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAgencia.ListaPesquisa = ""
        Me.txtAgencia.Location = New System.Drawing.Point(96, 183)
        Me.txtAgencia.Mascara = ""
        Me.txtAgencia.MaxLength = 4
        Me.txtAgencia.MinLength = 0
        Me.txtAgencia.Name = "txtAgencia"
        Me.txtAgencia.Obrigatorio = False
        Me.txtAgencia.PermiteNegativo = False
        Me.txtAgencia.Service = Nothing
        Me.txtAgencia.SimularEnter = True
        Me.txtAgencia.Size = New System.Drawing.Size(65, 20)
        Me.txtAgencia.Sql = "Select * from T Where Codigo = ?"
        Me.txtAgencia.SQLite = False
        Me.txtAgencia.Tabela = Nothing
        Me.txtAgencia.TabIndex = 3
        Me.txtAgencia.Text = "0"
        Me.txtAgencia.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtAgencia.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.tpInteger
        Me.txtAgencia.txtNome = Nothing
        Me.txtAgencia.ValorPadrao = "0"
        Me.txtAgencia.Value = "0"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(41, 186)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 96
        Me.Label5.Text = "Agencia:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtC1
        '
        Me.txtC1.Aver = ""
        Me.txtC1.BackColor = System.Drawing.SystemColors.Window
        Me.txtC1.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtC1.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtC1.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtC1.Base = Nothing
        Me.txtC1.CampoTela = "1"
        Me.txtC1.CasasDecimais = CType(0, Byte)
        Me.txtC1.DBCampo = ""
        Me.txtC1.Existe = False
        Me.txtC1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC1.ListaPesquisa = ""
        Me.txtC1.Location = New System.Drawing.Point(96, 209)
        Me.txtC1.Mascara = ""
        Me.txtC1.MaxLength = 1
        Me.txtC1.MinLength = 0
        Me.txtC1.Name = "txtC1"
        Me.txtC1.Obrigatorio = False
        Me.txtC1.PermiteNegativo = False
        Me.txtC1.Service = Nothing
        Me.txtC1.SimularEnter = True
        Me.txtC1.Size = New System.Drawing.Size(17, 20)
        Me.txtC1.Sql = "Select * from T Where Codigo = ?"
        Me.txtC1.SQLite = False
        Me.txtC1.Tabela = Nothing
        Me.txtC1.TabIndex = 4
        Me.txtC1.Text = "0"
        Me.txtC1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtC1.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.tpInteger
        Me.txtC1.txtNome = Nothing
        Me.txtC1.ValorPadrao = "0"
        Me.txtC1.Value = "0"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(67, 212)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 13)
        Me.Label6.TabIndex = 98
        Me.Label6.Text = "C1:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtContaCorrente
        '
        Me.txtContaCorrente.Aver = ""
        Me.txtContaCorrente.BackColor = System.Drawing.SystemColors.Window
        Me.txtContaCorrente.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtContaCorrente.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtContaCorrente.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtContaCorrente.Base = Nothing
        Me.txtContaCorrente.CampoTela = "1"
        Me.txtContaCorrente.CasasDecimais = CType(0, Byte)
        Me.txtContaCorrente.DBCampo = ""
        Me.txtContaCorrente.Existe = False
        Me.txtContaCorrente.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtContaCorrente.ListaPesquisa = ""
        Me.txtContaCorrente.Location = New System.Drawing.Point(96, 235)
        Me.txtContaCorrente.Mascara = ""
        Me.txtContaCorrente.MaxLength = 10
        Me.txtContaCorrente.MinLength = 0
        Me.txtContaCorrente.Name = "txtContaCorrente"
        Me.txtContaCorrente.Obrigatorio = False
        Me.txtContaCorrente.PermiteNegativo = False
        Me.txtContaCorrente.Service = Nothing
        Me.txtContaCorrente.SimularEnter = True
        Me.txtContaCorrente.Size = New System.Drawing.Size(85, 20)
        Me.txtContaCorrente.Sql = "Select * from T Where Codigo = ?"
        Me.txtContaCorrente.SQLite = False
        Me.txtContaCorrente.Tabela = Nothing
        Me.txtContaCorrente.TabIndex = 5
        Me.txtContaCorrente.Text = "0"
        Me.txtContaCorrente.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtContaCorrente.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.tpInteger
        Me.txtContaCorrente.txtNome = Nothing
        Me.txtContaCorrente.ValorPadrao = "0"
        Me.txtContaCorrente.Value = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(30, 238)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 13)
        Me.Label7.TabIndex = 100
        Me.Label7.Text = "C.Corrente:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtC2
        '
        Me.txtC2.Aver = ""
        Me.txtC2.BackColor = System.Drawing.SystemColors.Window
        Me.txtC2.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtC2.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtC2.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtC2.Base = Nothing
        Me.txtC2.CampoTela = "1"
        Me.txtC2.CasasDecimais = CType(0, Byte)
        Me.txtC2.DBCampo = ""
        Me.txtC2.Existe = False
        Me.txtC2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC2.ListaPesquisa = ""
        Me.txtC2.Location = New System.Drawing.Point(96, 261)
        Me.txtC2.Mascara = ""
        Me.txtC2.MaxLength = 1
        Me.txtC2.MinLength = 0
        Me.txtC2.Name = "txtC2"
        Me.txtC2.Obrigatorio = False
        Me.txtC2.PermiteNegativo = False
        Me.txtC2.Service = Nothing
        Me.txtC2.SimularEnter = True
        Me.txtC2.Size = New System.Drawing.Size(17, 20)
        Me.txtC2.Sql = "Select * from T Where Codigo = ?"
        Me.txtC2.SQLite = False
        Me.txtC2.Tabela = Nothing
        Me.txtC2.TabIndex = 6
        Me.txtC2.Text = "0"
        Me.txtC2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtC2.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.tpInteger
        Me.txtC2.txtNome = Nothing
        Me.txtC2.ValorPadrao = "0"
        Me.txtC2.Value = "0"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(67, 264)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(23, 13)
        Me.Label8.TabIndex = 102
        Me.Label8.Text = "C2:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCheque
        '
        Me.txtCheque.Aver = ""
        Me.txtCheque.BackColor = System.Drawing.SystemColors.Window
        Me.txtCheque.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCheque.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtCheque.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtCheque.Base = Nothing
        Me.txtCheque.CampoTela = "1"
        Me.txtCheque.CasasDecimais = CType(0, Byte)
        Me.txtCheque.DBCampo = ""
        Me.txtCheque.Existe = False
        Me.txtCheque.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCheque.ListaPesquisa = ""
        Me.txtCheque.Location = New System.Drawing.Point(96, 287)
        Me.txtCheque.Mascara = ""
        Me.txtCheque.MaxLength = 6
        Me.txtCheque.MinLength = 0
        Me.txtCheque.Name = "txtCheque"
        Me.txtCheque.Obrigatorio = False
        Me.txtCheque.PermiteNegativo = False
        Me.txtCheque.Service = Nothing
        Me.txtCheque.SimularEnter = True
        Me.txtCheque.Size = New System.Drawing.Size(85, 20)
        Me.txtCheque.Sql = "Select * from T Where Codigo = ?"
        Me.txtCheque.SQLite = False
        Me.txtCheque.Tabela = Nothing
        Me.txtCheque.TabIndex = 7
        Me.txtCheque.Text = "0"
        Me.txtCheque.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCheque.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.tpInteger
        Me.txtCheque.txtNome = Nothing
        Me.txtCheque.ValorPadrao = "0"
        Me.txtCheque.Value = "0"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(18, 290)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(72, 13)
        Me.Label9.TabIndex = 104
        Me.Label9.Text = "Núm Cheque:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtC3
        '
        Me.txtC3.Aver = ""
        Me.txtC3.BackColor = System.Drawing.SystemColors.Window
        Me.txtC3.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtC3.BackColorNormal = System.Drawing.SystemColors.Window
        Me.txtC3.BackColorObrigatorio = System.Drawing.Color.MistyRose
        Me.txtC3.Base = Nothing
        Me.txtC3.CampoTela = "1"
        Me.txtC3.CasasDecimais = CType(0, Byte)
        Me.txtC3.DBCampo = ""
        Me.txtC3.Existe = False
        Me.txtC3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC3.ListaPesquisa = ""
        Me.txtC3.Location = New System.Drawing.Point(96, 312)
        Me.txtC3.Mascara = ""
        Me.txtC3.MaxLength = 1
        Me.txtC3.MinLength = 0
        Me.txtC3.Name = "txtC3"
        Me.txtC3.Obrigatorio = False
        Me.txtC3.PermiteNegativo = False
        Me.txtC3.Service = Nothing
        Me.txtC3.SimularEnter = True
        Me.txtC3.Size = New System.Drawing.Size(17, 20)
        Me.txtC3.Sql = "Select * from T Where Codigo = ?"
        Me.txtC3.SQLite = False
        Me.txtC3.Tabela = Nothing
        Me.txtC3.TabIndex = 8
        Me.txtC3.Text = "0"
        Me.txtC3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtC3.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.tpInteger
        Me.txtC3.txtNome = Nothing
        Me.txtC3.ValorPadrao = "0"
        Me.txtC3.Value = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(67, 315)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(23, 13)
        Me.Label10.TabIndex = 106
        Me.Label10.Text = "C3:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTefDedicado
        '
        Me.lblTefDedicado.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.FlatWithSquareCorner6
        Me.lblTefDedicado.AppearanceTheme = Namtuk.MyCommandButtonNET.ecAppearanceThemes.Office
        Me.lblTefDedicado.BackColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.lblTefDedicado.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(222, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.lblTefDedicado.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(141, Byte), Integer), CType(CType(5, Byte), Integer))
        Me.lblTefDedicado.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.lblTefDedicado.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(103, Byte), Integer))
        Me.lblTefDedicado.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.lblTefDedicado.BorderColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(172, Byte), Integer), CType(CType(217, Byte), Integer))
        Me.lblTefDedicado.Depth = CType(2, Short)
        Me.lblTefDedicado.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.LeftMouseDown
        Me.lblTefDedicado.DropDownPicture = Nothing
        Me.lblTefDedicado.DropDownWidth = CType(18, Short)
        Me.lblTefDedicado.Enabled = False
        Me.lblTefDedicado.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTefDedicado.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTefDedicado.ForeColorDisabled = System.Drawing.SystemColors.ControlText
        Me.lblTefDedicado.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.lblTefDedicado.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.lblTefDedicado.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.lblTefDedicado.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.lblTefDedicado.Image = Nothing
        Me.lblTefDedicado.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTefDedicado.ImageDisabled = Nothing
        Me.lblTefDedicado.ImageDown = Nothing
        Me.lblTefDedicado.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.None
        Me.lblTefDedicado.ImageFocus = Nothing
        Me.lblTefDedicado.ImageOffset = New System.Drawing.Point(3, 0)
        Me.lblTefDedicado.ImageOver = Nothing
        Me.lblTefDedicado.Location = New System.Drawing.Point(1, 0)
        Me.lblTefDedicado.Name = "lblTefDedicado"
        Me.lblTefDedicado.ShowFocus = False
        Me.lblTefDedicado.Size = New System.Drawing.Size(581, 80)
        Me.lblTefDedicado.TabIndex = 107
        Me.lblTefDedicado.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.Outline
        Me.lblTefDedicado.TextEffectEvent = Namtuk.MyCommandButtonNET.ecEvents.None
        Me.lblTefDedicado.TextEffectSize = 1.0!
        Me.lblTefDedicado.TextFadeCycle = CType(-1, Short)
        Me.lblTefDedicado.TextFadeSpeed = CType(10, Short)
        Me.lblTefDedicado.TextOffset = New System.Drawing.Point(0, 0)
        Me.lblTefDedicado.UseVisualStyleBackColor = False
        '
        'frmTEFLeCampoCheque
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(583, 395)
        Me.Controls.Add(Me.lblTefDedicado)
        Me.Controls.Add(Me.txtC3)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtCheque)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtC2)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtContaCorrente)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtC1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtAgencia)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtBanco)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdCancelar)
        Me.Controls.Add(Me.cmdAnterior)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtComp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCampo)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTEFLeCampoCheque"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label3 As Label
    Friend WithEvents cmdCancelar As Button
    Friend WithEvents cmdAnterior As Button
    Friend WithEvents cmdOK As Button
    Friend WithEvents txtComp As TextBox.Net.TextBoxEx
    Friend WithEvents Label2 As Label
    Friend WithEvents txtCampo As TextBox.Net.TextBoxEx
    Friend WithEvents Label1 As Label
    Friend WithEvents txtBanco As TextBox.Net.TextBoxEx
    Friend WithEvents Label4 As Label
    Friend WithEvents txtAgencia As TextBox.Net.TextBoxEx
    Friend WithEvents Label5 As Label
    Friend WithEvents txtC1 As TextBox.Net.TextBoxEx
    Friend WithEvents Label6 As Label
    Friend WithEvents txtContaCorrente As TextBox.Net.TextBoxEx
    Friend WithEvents Label7 As Label
    Friend WithEvents txtC2 As TextBox.Net.TextBoxEx
    Friend WithEvents Label8 As Label
    Friend WithEvents txtCheque As TextBox.Net.TextBoxEx
    Friend WithEvents Label9 As Label
    Friend WithEvents txtC3 As TextBox.Net.TextBoxEx
    Friend WithEvents Label10 As Label
    Friend WithEvents lblTefDedicado As Namtuk.MyCommandButtonNET
End Class
