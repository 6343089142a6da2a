<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCalculadora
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
        Me.cmdCE = New System.Windows.Forms.Button()
        Me.cmdC = New System.Windows.Forms.Button()
        Me.cmdResultado = New System.Windows.Forms.Button()
        Me.cmdDivisao = New System.Windows.Forms.Button()
        Me.cmd0 = New System.Windows.Forms.Button()
        Me.cmdMultiplicacao = New System.Windows.Forms.Button()
        Me.cmd9 = New System.Windows.Forms.Button()
        Me.cmd8 = New System.Windows.Forms.Button()
        Me.cmd7 = New System.Windows.Forms.Button()
        Me.cmdSubtracao = New System.Windows.Forms.Button()
        Me.cmd6 = New System.Windows.Forms.Button()
        Me.cmd5 = New System.Windows.Forms.Button()
        Me.cmd4 = New System.Windows.Forms.Button()
        Me.cmdSoma = New System.Windows.Forms.Button()
        Me.cmd3 = New System.Windows.Forms.Button()
        Me.cmd2 = New System.Windows.Forms.Button()
        Me.cmd1 = New System.Windows.Forms.Button()
        Me.cmdVirgula = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.txtMemoria = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'cmdCE
        '
        Me.cmdCE.Location = New System.Drawing.Point(257, 123)
        Me.cmdCE.Name = "cmdCE"
        Me.cmdCE.Size = New System.Drawing.Size(55, 39)
        Me.cmdCE.TabIndex = 18
        Me.cmdCE.TabStop = False
        Me.cmdCE.Text = "CE"
        Me.cmdCE.UseVisualStyleBackColor = True
        '
        'cmdC
        '
        Me.cmdC.Location = New System.Drawing.Point(257, 78)
        Me.cmdC.Name = "cmdC"
        Me.cmdC.Size = New System.Drawing.Size(55, 39)
        Me.cmdC.TabIndex = 17
        Me.cmdC.TabStop = False
        Me.cmdC.Text = "C"
        Me.cmdC.UseVisualStyleBackColor = True
        '
        'cmdResultado
        '
        Me.cmdResultado.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdResultado.Location = New System.Drawing.Point(257, 168)
        Me.cmdResultado.Name = "cmdResultado"
        Me.cmdResultado.Size = New System.Drawing.Size(55, 84)
        Me.cmdResultado.TabIndex = 14
        Me.cmdResultado.TabStop = False
        Me.cmdResultado.Text = "="
        Me.cmdResultado.UseVisualStyleBackColor = True
        '
        'cmdDivisao
        '
        Me.cmdDivisao.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDivisao.Location = New System.Drawing.Point(196, 78)
        Me.cmdDivisao.Name = "cmdDivisao"
        Me.cmdDivisao.Size = New System.Drawing.Size(55, 39)
        Me.cmdDivisao.TabIndex = 13
        Me.cmdDivisao.TabStop = False
        Me.cmdDivisao.Text = "/"
        Me.cmdDivisao.UseVisualStyleBackColor = True
        '
        'cmd0
        '
        Me.cmd0.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd0.Location = New System.Drawing.Point(13, 213)
        Me.cmd0.Name = "cmd0"
        Me.cmd0.Size = New System.Drawing.Size(116, 39)
        Me.cmd0.TabIndex = 12
        Me.cmd0.TabStop = False
        Me.cmd0.Text = "0"
        Me.cmd0.UseVisualStyleBackColor = True
        '
        'cmdMultiplicacao
        '
        Me.cmdMultiplicacao.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMultiplicacao.Location = New System.Drawing.Point(196, 123)
        Me.cmdMultiplicacao.Name = "cmdMultiplicacao"
        Me.cmdMultiplicacao.Size = New System.Drawing.Size(55, 39)
        Me.cmdMultiplicacao.TabIndex = 11
        Me.cmdMultiplicacao.TabStop = False
        Me.cmdMultiplicacao.Text = "X"
        Me.cmdMultiplicacao.UseVisualStyleBackColor = True
        '
        'cmd9
        '
        Me.cmd9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd9.Location = New System.Drawing.Point(134, 78)
        Me.cmd9.Name = "cmd9"
        Me.cmd9.Size = New System.Drawing.Size(55, 39)
        Me.cmd9.TabIndex = 10
        Me.cmd9.TabStop = False
        Me.cmd9.Text = "9"
        Me.cmd9.UseVisualStyleBackColor = True
        '
        'cmd8
        '
        Me.cmd8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd8.Location = New System.Drawing.Point(73, 78)
        Me.cmd8.Name = "cmd8"
        Me.cmd8.Size = New System.Drawing.Size(55, 39)
        Me.cmd8.TabIndex = 9
        Me.cmd8.TabStop = False
        Me.cmd8.Text = "8"
        Me.cmd8.UseVisualStyleBackColor = True
        '
        'cmd7
        '
        Me.cmd7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd7.Location = New System.Drawing.Point(12, 78)
        Me.cmd7.Name = "cmd7"
        Me.cmd7.Size = New System.Drawing.Size(55, 39)
        Me.cmd7.TabIndex = 8
        Me.cmd7.TabStop = False
        Me.cmd7.Text = "7"
        Me.cmd7.UseVisualStyleBackColor = True
        '
        'cmdSubtracao
        '
        Me.cmdSubtracao.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSubtracao.Location = New System.Drawing.Point(196, 168)
        Me.cmdSubtracao.Name = "cmdSubtracao"
        Me.cmdSubtracao.Size = New System.Drawing.Size(55, 39)
        Me.cmdSubtracao.TabIndex = 7
        Me.cmdSubtracao.TabStop = False
        Me.cmdSubtracao.Text = "-"
        Me.cmdSubtracao.UseVisualStyleBackColor = True
        '
        'cmd6
        '
        Me.cmd6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd6.Location = New System.Drawing.Point(135, 123)
        Me.cmd6.Name = "cmd6"
        Me.cmd6.Size = New System.Drawing.Size(55, 39)
        Me.cmd6.TabIndex = 6
        Me.cmd6.TabStop = False
        Me.cmd6.Text = "6"
        Me.cmd6.UseVisualStyleBackColor = True
        '
        'cmd5
        '
        Me.cmd5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd5.Location = New System.Drawing.Point(73, 123)
        Me.cmd5.Name = "cmd5"
        Me.cmd5.Size = New System.Drawing.Size(55, 39)
        Me.cmd5.TabIndex = 5
        Me.cmd5.TabStop = False
        Me.cmd5.Text = "5"
        Me.cmd5.UseVisualStyleBackColor = True
        '
        'cmd4
        '
        Me.cmd4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd4.Location = New System.Drawing.Point(13, 123)
        Me.cmd4.Name = "cmd4"
        Me.cmd4.Size = New System.Drawing.Size(55, 39)
        Me.cmd4.TabIndex = 4
        Me.cmd4.TabStop = False
        Me.cmd4.Text = "4"
        Me.cmd4.UseVisualStyleBackColor = True
        '
        'cmdSoma
        '
        Me.cmdSoma.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSoma.Location = New System.Drawing.Point(196, 213)
        Me.cmdSoma.Name = "cmdSoma"
        Me.cmdSoma.Size = New System.Drawing.Size(55, 39)
        Me.cmdSoma.TabIndex = 3
        Me.cmdSoma.TabStop = False
        Me.cmdSoma.Text = "+"
        Me.cmdSoma.UseVisualStyleBackColor = True
        '
        'cmd3
        '
        Me.cmd3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd3.Location = New System.Drawing.Point(135, 168)
        Me.cmd3.Name = "cmd3"
        Me.cmd3.Size = New System.Drawing.Size(55, 39)
        Me.cmd3.TabIndex = 2
        Me.cmd3.TabStop = False
        Me.cmd3.Text = "3"
        Me.cmd3.UseVisualStyleBackColor = True
        '
        'cmd2
        '
        Me.cmd2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd2.Location = New System.Drawing.Point(74, 168)
        Me.cmd2.Name = "cmd2"
        Me.cmd2.Size = New System.Drawing.Size(55, 39)
        Me.cmd2.TabIndex = 1
        Me.cmd2.TabStop = False
        Me.cmd2.Text = "2"
        Me.cmd2.UseVisualStyleBackColor = True
        '
        'cmd1
        '
        Me.cmd1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmd1.Location = New System.Drawing.Point(13, 168)
        Me.cmd1.Name = "cmd1"
        Me.cmd1.Size = New System.Drawing.Size(55, 39)
        Me.cmd1.TabIndex = 0
        Me.cmd1.TabStop = False
        Me.cmd1.Text = "1"
        Me.cmd1.UseVisualStyleBackColor = True
        '
        'cmdVirgula
        '
        Me.cmdVirgula.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVirgula.Location = New System.Drawing.Point(135, 213)
        Me.cmdVirgula.Name = "cmdVirgula"
        Me.cmdVirgula.Size = New System.Drawing.Size(55, 39)
        Me.cmdVirgula.TabIndex = 19
        Me.cmdVirgula.TabStop = False
        Me.cmdVirgula.Text = ","
        Me.cmdVirgula.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(12, 34)
        Me.TextBox1.MaxLength = 15
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Size = New System.Drawing.Size(299, 38)
        Me.TextBox1.TabIndex = 20
        Me.TextBox1.TabStop = False
        Me.TextBox1.Text = "0"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMemoria
        '
        Me.txtMemoria.BackColor = System.Drawing.Color.White
        Me.txtMemoria.Location = New System.Drawing.Point(12, 13)
        Me.txtMemoria.Name = "txtMemoria"
        Me.txtMemoria.ReadOnly = True
        Me.txtMemoria.Size = New System.Drawing.Size(299, 20)
        Me.txtMemoria.TabIndex = 21
        Me.txtMemoria.TabStop = False
        Me.txtMemoria.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmCalculadora
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(325, 266)
        Me.Controls.Add(Me.txtMemoria)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.cmdVirgula)
        Me.Controls.Add(Me.cmdCE)
        Me.Controls.Add(Me.cmdC)
        Me.Controls.Add(Me.cmdResultado)
        Me.Controls.Add(Me.cmd1)
        Me.Controls.Add(Me.cmdDivisao)
        Me.Controls.Add(Me.cmd2)
        Me.Controls.Add(Me.cmd0)
        Me.Controls.Add(Me.cmd3)
        Me.Controls.Add(Me.cmdMultiplicacao)
        Me.Controls.Add(Me.cmdSoma)
        Me.Controls.Add(Me.cmd9)
        Me.Controls.Add(Me.cmd4)
        Me.Controls.Add(Me.cmd8)
        Me.Controls.Add(Me.cmd5)
        Me.Controls.Add(Me.cmd7)
        Me.Controls.Add(Me.cmd6)
        Me.Controls.Add(Me.cmdSubtracao)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCalculadora"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Calculadora"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCE As System.Windows.Forms.Button
    Friend WithEvents cmdC As System.Windows.Forms.Button
    Friend WithEvents cmdResultado As System.Windows.Forms.Button
    Friend WithEvents cmdDivisao As System.Windows.Forms.Button
    Friend WithEvents cmd0 As System.Windows.Forms.Button
    Friend WithEvents cmdMultiplicacao As System.Windows.Forms.Button
    Friend WithEvents cmd9 As System.Windows.Forms.Button
    Friend WithEvents cmd8 As System.Windows.Forms.Button
    Friend WithEvents cmd7 As System.Windows.Forms.Button
    Friend WithEvents cmdSubtracao As System.Windows.Forms.Button
    Friend WithEvents cmd6 As System.Windows.Forms.Button
    Friend WithEvents cmd5 As System.Windows.Forms.Button
    Friend WithEvents cmd4 As System.Windows.Forms.Button
    Friend WithEvents cmdSoma As System.Windows.Forms.Button
    Friend WithEvents cmd3 As System.Windows.Forms.Button
    Friend WithEvents cmd2 As System.Windows.Forms.Button
    Friend WithEvents cmd1 As System.Windows.Forms.Button
    Friend WithEvents cmdVirgula As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents txtMemoria As System.Windows.Forms.TextBox
End Class
