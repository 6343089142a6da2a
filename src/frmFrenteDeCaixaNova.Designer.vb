Partial Class frmFrenteDeCaixaNova
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFrenteDeCaixaNova))
        Me.cmdCancelarItem = New Namtuk.MyCommandButtonNET
        Me.lblItemCabValorUnitario = New System.Windows.Forms.Label
        Me.cmdFrutasVerduras = New Namtuk.MyCommandButtonNET
        Me.cmdFinalizar = New Namtuk.MyCommandButtonNET
        Me.lblCliente = New System.Windows.Forms.Label
        Me.pnCabecalho = New System.Windows.Forms.Panel
        Me.txtTotal = New System.Windows.Forms.Label
        Me.lblTotal = New System.Windows.Forms.Label
        Me.lblItemCabNomeCodigo = New System.Windows.Forms.Label
        Me.lblItemCabValorTotal = New System.Windows.Forms.Label
        Me.pbLogo = New System.Windows.Forms.PictureBox
        Me.lblPasseProduto = New System.Windows.Forms.Label
        Me.cmdAjuda = New Namtuk.MyCommandButtonNET
        Me.cmdCancelarCompra = New Namtuk.MyCommandButtonNET
        Me.pnItens = New System.Windows.Forms.Panel
        Me.lblItemCabQuantidade = New System.Windows.Forms.Label
        Me.TimerLoad = New System.Windows.Forms.Timer(Me.components)
        Me.lblQuantidade = New System.Windows.Forms.Label
        Me.pnItensCabecalho = New System.Windows.Forms.Panel
        Me.lblItemCabDesconto = New System.Windows.Forms.Label
        Me.BalancaTimer = New System.Windows.Forms.Timer(Me.components)
        Me.lbl = New Namtuk.MyCommandButtonNET
        Me.pnPagamento = New System.Windows.Forms.Panel
        Me.lblVendedor = New System.Windows.Forms.Label
        Me.lblSubTotal = New System.Windows.Forms.Label
        Me.lblDesconto = New System.Windows.Forms.Label
        Me.lblBalanca = New Namtuk.MyCommandButtonNET
        Me.txtCodigo = New TextBox.Net.TextBoxEx
        Me.LeitorSerialTimer = New System.Windows.Forms.Timer(Me.components)
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnItensCabecalho.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancelarItem
        '
        Me.cmdCancelarItem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelarItem.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecFlat
        Me.cmdCancelarItem.BackColor = System.Drawing.Color.OrangeRed
        Me.cmdCancelarItem.BackColorDisabled = System.Drawing.Color.OrangeRed
        Me.cmdCancelarItem.BackColorDown = System.Drawing.Color.OrangeRed
        Me.cmdCancelarItem.BackColorFocus = System.Drawing.Color.OrangeRed
        Me.cmdCancelarItem.BackColorOver = System.Drawing.Color.OrangeRed
        Me.cmdCancelarItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdCancelarItem.BorderColor = System.Drawing.Color.White
        Me.cmdCancelarItem.Depth = CType(2, Short)
        Me.cmdCancelarItem.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDepthOnMouseEnter
        Me.cmdCancelarItem.DropDownPicture = Nothing
        Me.cmdCancelarItem.DropDownWidth = CType(18, Short)
        Me.cmdCancelarItem.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarItem.ForeColor = System.Drawing.Color.White
        Me.cmdCancelarItem.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdCancelarItem.ForeColorDown = System.Drawing.Color.White
        Me.cmdCancelarItem.ForeColorFocus = System.Drawing.Color.White
        Me.cmdCancelarItem.ForeColorOver = System.Drawing.Color.White
        Me.cmdCancelarItem.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdCancelarItem.Image = Nothing
        Me.cmdCancelarItem.ImageDisabled = Nothing
        Me.cmdCancelarItem.ImageDown = Nothing
        Me.cmdCancelarItem.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdCancelarItem.ImageFocus = Nothing
        Me.cmdCancelarItem.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdCancelarItem.ImageOver = Nothing
        Me.cmdCancelarItem.Location = New System.Drawing.Point(691, 605)
        Me.cmdCancelarItem.Name = "cmdCancelarItem"
        Me.cmdCancelarItem.ShowFocus = False
        Me.cmdCancelarItem.Size = New System.Drawing.Size(167, 61)
        Me.cmdCancelarItem.TabIndex = 44
        Me.cmdCancelarItem.TabStop = False
        Me.cmdCancelarItem.Text = "Cancelar Item"
        Me.cmdCancelarItem.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdCancelarItem.TextEffectSize = 1.0!
        Me.cmdCancelarItem.TextFadeCycle = CType(0, Short)
        Me.cmdCancelarItem.TextFadeSpeed = CType(10, Short)
        Me.cmdCancelarItem.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdCancelarItem.UseVisualStyleBackColor = False
        '
        'lblItemCabValorUnitario
        '
        Me.lblItemCabValorUnitario.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemCabValorUnitario.AutoSize = True
        Me.lblItemCabValorUnitario.BackColor = System.Drawing.Color.Transparent
        Me.lblItemCabValorUnitario.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCabValorUnitario.ForeColor = System.Drawing.Color.White
        Me.lblItemCabValorUnitario.Location = New System.Drawing.Point(454, 1)
        Me.lblItemCabValorUnitario.Name = "lblItemCabValorUnitario"
        Me.lblItemCabValorUnitario.Size = New System.Drawing.Size(122, 24)
        Me.lblItemCabValorUnitario.TabIndex = 21
        Me.lblItemCabValorUnitario.Text = "Valor Unitário"
        Me.lblItemCabValorUnitario.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdFrutasVerduras
        '
        Me.cmdFrutasVerduras.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFrutasVerduras.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecFlat
        Me.cmdFrutasVerduras.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdFrutasVerduras.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdFrutasVerduras.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdFrutasVerduras.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdFrutasVerduras.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.cmdFrutasVerduras.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdFrutasVerduras.BorderColor = System.Drawing.Color.White
        Me.cmdFrutasVerduras.Depth = CType(2, Short)
        Me.cmdFrutasVerduras.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDepthOnMouseEnter
        Me.cmdFrutasVerduras.DropDownPicture = Nothing
        Me.cmdFrutasVerduras.DropDownWidth = CType(18, Short)
        Me.cmdFrutasVerduras.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFrutasVerduras.ForeColor = System.Drawing.Color.White
        Me.cmdFrutasVerduras.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdFrutasVerduras.ForeColorDown = System.Drawing.Color.White
        Me.cmdFrutasVerduras.ForeColorFocus = System.Drawing.Color.White
        Me.cmdFrutasVerduras.ForeColorOver = System.Drawing.Color.White
        Me.cmdFrutasVerduras.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdFrutasVerduras.Image = Global.CaldaRio.My.Resources.Resources.FrutasWhite_32
        Me.cmdFrutasVerduras.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFrutasVerduras.ImageDisabled = Nothing
        Me.cmdFrutasVerduras.ImageDown = Nothing
        Me.cmdFrutasVerduras.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdFrutasVerduras.ImageFocus = Nothing
        Me.cmdFrutasVerduras.ImageOffset = New System.Drawing.Point(20, 0)
        Me.cmdFrutasVerduras.ImageOver = Nothing
        Me.cmdFrutasVerduras.Location = New System.Drawing.Point(517, 605)
        Me.cmdFrutasVerduras.Name = "cmdFrutasVerduras"
        Me.cmdFrutasVerduras.ShowFocus = False
        Me.cmdFrutasVerduras.Size = New System.Drawing.Size(513, 61)
        Me.cmdFrutasVerduras.TabIndex = 40
        Me.cmdFrutasVerduras.TabStop = False
        Me.cmdFrutasVerduras.Text = "Frutas, Legumes e Verduras"
        Me.cmdFrutasVerduras.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdFrutasVerduras.TextEffectSize = 2.0!
        Me.cmdFrutasVerduras.TextFadeCycle = CType(0, Short)
        Me.cmdFrutasVerduras.TextFadeSpeed = CType(10, Short)
        Me.cmdFrutasVerduras.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdFrutasVerduras.TextOffset = New System.Drawing.Point(-10, 0)
        Me.cmdFrutasVerduras.UseVisualStyleBackColor = False
        Me.cmdFrutasVerduras.Visible = False
        '
        'cmdFinalizar
        '
        Me.cmdFinalizar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdFinalizar.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecFlat
        Me.cmdFinalizar.BackColor = System.Drawing.Color.ForestGreen
        Me.cmdFinalizar.BackColorDisabled = System.Drawing.Color.ForestGreen
        Me.cmdFinalizar.BackColorDown = System.Drawing.Color.ForestGreen
        Me.cmdFinalizar.BackColorFocus = System.Drawing.Color.ForestGreen
        Me.cmdFinalizar.BackColorOver = System.Drawing.Color.ForestGreen
        Me.cmdFinalizar.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdFinalizar.BorderColor = System.Drawing.Color.White
        Me.cmdFinalizar.Depth = CType(2, Short)
        Me.cmdFinalizar.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDepthOnMouseEnter
        Me.cmdFinalizar.DropDownPicture = Nothing
        Me.cmdFinalizar.DropDownWidth = CType(18, Short)
        Me.cmdFinalizar.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdFinalizar.ForeColor = System.Drawing.Color.White
        Me.cmdFinalizar.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdFinalizar.ForeColorDown = System.Drawing.Color.White
        Me.cmdFinalizar.ForeColorFocus = System.Drawing.Color.White
        Me.cmdFinalizar.ForeColorOver = System.Drawing.Color.White
        Me.cmdFinalizar.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdFinalizar.Image = Global.CaldaRio.My.Resources.Resources.CartaoWhite_64
        Me.cmdFinalizar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdFinalizar.ImageDisabled = Nothing
        Me.cmdFinalizar.ImageDown = Nothing
        Me.cmdFinalizar.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdFinalizar.ImageFocus = Nothing
        Me.cmdFinalizar.ImageOffset = New System.Drawing.Point(70, 0)
        Me.cmdFinalizar.ImageOver = Nothing
        Me.cmdFinalizar.Location = New System.Drawing.Point(518, 672)
        Me.cmdFinalizar.Name = "cmdFinalizar"
        Me.cmdFinalizar.ShowFocus = False
        Me.cmdFinalizar.Size = New System.Drawing.Size(513, 83)
        Me.cmdFinalizar.TabIndex = 39
        Me.cmdFinalizar.TabStop = False
        Me.cmdFinalizar.Text = "Pagar e Finalizar"
        Me.cmdFinalizar.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdFinalizar.TextEffectSize = 2.0!
        Me.cmdFinalizar.TextFadeCycle = CType(0, Short)
        Me.cmdFinalizar.TextFadeSpeed = CType(10, Short)
        Me.cmdFinalizar.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdFinalizar.TextOffset = New System.Drawing.Point(-30, 0)
        Me.cmdFinalizar.UseVisualStyleBackColor = False
        '
        'lblCliente
        '
        Me.lblCliente.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblCliente.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCliente.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblCliente.Location = New System.Drawing.Point(12, 733)
        Me.lblCliente.Name = "lblCliente"
        Me.lblCliente.Size = New System.Drawing.Size(236, 24)
        Me.lblCliente.TabIndex = 38
        Me.lblCliente.Text = "lblCliente"
        '
        'pnCabecalho
        '
        Me.pnCabecalho.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnCabecalho.AutoScroll = True
        Me.pnCabecalho.Location = New System.Drawing.Point(0, 0)
        Me.pnCabecalho.Name = "pnCabecalho"
        Me.pnCabecalho.Size = New System.Drawing.Size(1044, 72)
        Me.pnCabecalho.TabIndex = 37
        '
        'txtTotal
        '
        Me.txtTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTotal.AutoSize = True
        Me.txtTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtTotal.Location = New System.Drawing.Point(627, 709)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(188, 55)
        Me.txtTotal.TabIndex = 36
        Me.txtTotal.Text = "txtTotal"
        Me.txtTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblTotal.Location = New System.Drawing.Point(501, 722)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(117, 31)
        Me.lblTotal.TabIndex = 35
        Me.lblTotal.Text = "Total R$"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblItemCabNomeCodigo
        '
        Me.lblItemCabNomeCodigo.AutoSize = True
        Me.lblItemCabNomeCodigo.BackColor = System.Drawing.Color.Transparent
        Me.lblItemCabNomeCodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCabNomeCodigo.ForeColor = System.Drawing.Color.White
        Me.lblItemCabNomeCodigo.Location = New System.Drawing.Point(3, 1)
        Me.lblItemCabNomeCodigo.Name = "lblItemCabNomeCodigo"
        Me.lblItemCabNomeCodigo.Size = New System.Drawing.Size(128, 24)
        Me.lblItemCabNomeCodigo.TabIndex = 23
        Me.lblItemCabNomeCodigo.Text = "Nome/Código"
        Me.lblItemCabNomeCodigo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblItemCabValorTotal
        '
        Me.lblItemCabValorTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemCabValorTotal.AutoSize = True
        Me.lblItemCabValorTotal.BackColor = System.Drawing.Color.Transparent
        Me.lblItemCabValorTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCabValorTotal.ForeColor = System.Drawing.Color.White
        Me.lblItemCabValorTotal.Location = New System.Drawing.Point(699, 1)
        Me.lblItemCabValorTotal.Name = "lblItemCabValorTotal"
        Me.lblItemCabValorTotal.Size = New System.Drawing.Size(100, 24)
        Me.lblItemCabValorTotal.TabIndex = 22
        Me.lblItemCabValorTotal.Text = "Valor Total"
        Me.lblItemCabValorTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pbLogo
        '
        Me.pbLogo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbLogo.Location = New System.Drawing.Point(518, 74)
        Me.pbLogo.Name = "pbLogo"
        Me.pbLogo.Size = New System.Drawing.Size(512, 457)
        Me.pbLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbLogo.TabIndex = 47
        Me.pbLogo.TabStop = False
        '
        'lblPasseProduto
        '
        Me.lblPasseProduto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPasseProduto.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPasseProduto.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lblPasseProduto.Location = New System.Drawing.Point(519, 418)
        Me.lblPasseProduto.Name = "lblPasseProduto"
        Me.lblPasseProduto.Size = New System.Drawing.Size(510, 113)
        Me.lblPasseProduto.TabIndex = 46
        Me.lblPasseProduto.Text = "Passe o código do produto no leitor"
        Me.lblPasseProduto.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblPasseProduto.Visible = False
        '
        'cmdAjuda
        '
        Me.cmdAjuda.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAjuda.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecFlat
        Me.cmdAjuda.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.cmdAjuda.BackColorDisabled = System.Drawing.Color.DeepSkyBlue
        Me.cmdAjuda.BackColorDown = System.Drawing.Color.DeepSkyBlue
        Me.cmdAjuda.BackColorFocus = System.Drawing.Color.DeepSkyBlue
        Me.cmdAjuda.BackColorOver = System.Drawing.Color.DeepSkyBlue
        Me.cmdAjuda.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdAjuda.BorderColor = System.Drawing.Color.White
        Me.cmdAjuda.Depth = CType(2, Short)
        Me.cmdAjuda.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDepthOnMouseEnter
        Me.cmdAjuda.DropDownPicture = Nothing
        Me.cmdAjuda.DropDownWidth = CType(18, Short)
        Me.cmdAjuda.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAjuda.ForeColor = System.Drawing.Color.White
        Me.cmdAjuda.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdAjuda.ForeColorDown = System.Drawing.Color.White
        Me.cmdAjuda.ForeColorFocus = System.Drawing.Color.White
        Me.cmdAjuda.ForeColorOver = System.Drawing.Color.White
        Me.cmdAjuda.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdAjuda.Image = Nothing
        Me.cmdAjuda.ImageDisabled = Nothing
        Me.cmdAjuda.ImageDown = Nothing
        Me.cmdAjuda.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdAjuda.ImageFocus = Nothing
        Me.cmdAjuda.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdAjuda.ImageOver = Nothing
        Me.cmdAjuda.Location = New System.Drawing.Point(518, 605)
        Me.cmdAjuda.Name = "cmdAjuda"
        Me.cmdAjuda.ShowFocus = False
        Me.cmdAjuda.Size = New System.Drawing.Size(167, 61)
        Me.cmdAjuda.TabIndex = 45
        Me.cmdAjuda.TabStop = False
        Me.cmdAjuda.Text = "Ajuda"
        Me.cmdAjuda.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdAjuda.TextEffectSize = 1.0!
        Me.cmdAjuda.TextFadeCycle = CType(0, Short)
        Me.cmdAjuda.TextFadeSpeed = CType(10, Short)
        Me.cmdAjuda.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdAjuda.UseVisualStyleBackColor = False
        '
        'cmdCancelarCompra
        '
        Me.cmdCancelarCompra.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancelarCompra.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecFlat
        Me.cmdCancelarCompra.BackColor = System.Drawing.Color.OrangeRed
        Me.cmdCancelarCompra.BackColorDisabled = System.Drawing.Color.OrangeRed
        Me.cmdCancelarCompra.BackColorDown = System.Drawing.Color.OrangeRed
        Me.cmdCancelarCompra.BackColorFocus = System.Drawing.Color.OrangeRed
        Me.cmdCancelarCompra.BackColorOver = System.Drawing.Color.OrangeRed
        Me.cmdCancelarCompra.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.cmdCancelarCompra.BorderColor = System.Drawing.Color.White
        Me.cmdCancelarCompra.Depth = CType(2, Short)
        Me.cmdCancelarCompra.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDepthOnMouseEnter
        Me.cmdCancelarCompra.DropDownPicture = Nothing
        Me.cmdCancelarCompra.DropDownWidth = CType(18, Short)
        Me.cmdCancelarCompra.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancelarCompra.ForeColor = System.Drawing.Color.White
        Me.cmdCancelarCompra.ForeColorDisabled = System.Drawing.Color.White
        Me.cmdCancelarCompra.ForeColorDown = System.Drawing.Color.White
        Me.cmdCancelarCompra.ForeColorFocus = System.Drawing.Color.White
        Me.cmdCancelarCompra.ForeColorOver = System.Drawing.Color.White
        Me.cmdCancelarCompra.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.cmdCancelarCompra.Image = Nothing
        Me.cmdCancelarCompra.ImageDisabled = Nothing
        Me.cmdCancelarCompra.ImageDown = Nothing
        Me.cmdCancelarCompra.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.cmdCancelarCompra.ImageFocus = Nothing
        Me.cmdCancelarCompra.ImageOffset = New System.Drawing.Point(0, 0)
        Me.cmdCancelarCompra.ImageOver = Nothing
        Me.cmdCancelarCompra.Location = New System.Drawing.Point(864, 605)
        Me.cmdCancelarCompra.Name = "cmdCancelarCompra"
        Me.cmdCancelarCompra.ShowFocus = False
        Me.cmdCancelarCompra.Size = New System.Drawing.Size(167, 61)
        Me.cmdCancelarCompra.TabIndex = 43
        Me.cmdCancelarCompra.TabStop = False
        Me.cmdCancelarCompra.Text = "Cancelar Compra"
        Me.cmdCancelarCompra.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.cmdCancelarCompra.TextEffectSize = 1.0!
        Me.cmdCancelarCompra.TextFadeCycle = CType(0, Short)
        Me.cmdCancelarCompra.TextFadeSpeed = CType(10, Short)
        Me.cmdCancelarCompra.TextOffset = New System.Drawing.Point(0, 0)
        Me.cmdCancelarCompra.UseVisualStyleBackColor = False
        '
        'pnItens
        '
        Me.pnItens.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnItens.AutoScroll = True
        Me.pnItens.Location = New System.Drawing.Point(12, 100)
        Me.pnItens.Name = "pnItens"
        Me.pnItens.Size = New System.Drawing.Size(803, 606)
        Me.pnItens.TabIndex = 34
        '
        'lblItemCabQuantidade
        '
        Me.lblItemCabQuantidade.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemCabQuantidade.AutoSize = True
        Me.lblItemCabQuantidade.BackColor = System.Drawing.Color.Transparent
        Me.lblItemCabQuantidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCabQuantidade.ForeColor = System.Drawing.Color.White
        Me.lblItemCabQuantidade.Location = New System.Drawing.Point(315, 1)
        Me.lblItemCabQuantidade.Name = "lblItemCabQuantidade"
        Me.lblItemCabQuantidade.Size = New System.Drawing.Size(108, 24)
        Me.lblItemCabQuantidade.TabIndex = 20
        Me.lblItemCabQuantidade.Text = "Quantidade"
        Me.lblItemCabQuantidade.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TimerLoad
        '
        Me.TimerLoad.Enabled = True
        '
        'lblQuantidade
        '
        Me.lblQuantidade.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblQuantidade.BackColor = System.Drawing.Color.Transparent
        Me.lblQuantidade.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQuantidade.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblQuantidade.Location = New System.Drawing.Point(735, 531)
        Me.lblQuantidade.Name = "lblQuantidade"
        Me.lblQuantidade.Size = New System.Drawing.Size(197, 24)
        Me.lblQuantidade.TabIndex = 42
        Me.lblQuantidade.Text = "1x"
        '
        'pnItensCabecalho
        '
        Me.pnItensCabecalho.AutoScroll = True
        Me.pnItensCabecalho.BackColor = System.Drawing.Color.DarkSlateBlue
        Me.pnItensCabecalho.Controls.Add(Me.lblItemCabDesconto)
        Me.pnItensCabecalho.Controls.Add(Me.lblItemCabNomeCodigo)
        Me.pnItensCabecalho.Controls.Add(Me.lblItemCabValorTotal)
        Me.pnItensCabecalho.Controls.Add(Me.lblItemCabValorUnitario)
        Me.pnItensCabecalho.Controls.Add(Me.lblItemCabQuantidade)
        Me.pnItensCabecalho.ForeColor = System.Drawing.Color.Black
        Me.pnItensCabecalho.Location = New System.Drawing.Point(12, 74)
        Me.pnItensCabecalho.Name = "pnItensCabecalho"
        Me.pnItensCabecalho.Size = New System.Drawing.Size(803, 27)
        Me.pnItensCabecalho.TabIndex = 48
        '
        'lblItemCabDesconto
        '
        Me.lblItemCabDesconto.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblItemCabDesconto.AutoSize = True
        Me.lblItemCabDesconto.BackColor = System.Drawing.Color.Transparent
        Me.lblItemCabDesconto.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblItemCabDesconto.ForeColor = System.Drawing.Color.White
        Me.lblItemCabDesconto.Location = New System.Drawing.Point(587, 1)
        Me.lblItemCabDesconto.Name = "lblItemCabDesconto"
        Me.lblItemCabDesconto.Size = New System.Drawing.Size(90, 24)
        Me.lblItemCabDesconto.TabIndex = 24
        Me.lblItemCabDesconto.Text = "Desconto"
        Me.lblItemCabDesconto.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BalancaTimer
        '
        Me.BalancaTimer.Interval = 500
        '
        'lbl
        '
        Me.lbl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecFlat
        Me.lbl.AppearanceMode = Namtuk.MyCommandButtonNET.ecAppearanceMode.ecMode256
        Me.lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lbl.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lbl.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lbl.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lbl.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lbl.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.lbl.BorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lbl.Depth = CType(2, Short)
        Me.lbl.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDepthOnMouseEnter
        Me.lbl.DropDownPicture = Nothing
        Me.lbl.DropDownWidth = CType(18, Short)
        Me.lbl.Enabled = False
        Me.lbl.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lbl.ForeColorDisabled = System.Drawing.SystemColors.ControlText
        Me.lbl.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.lbl.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.lbl.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.lbl.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.lbl.GradientType = Namtuk.MyCommandButtonNET.ecGradientType.ecGradientTypeFill
        Me.lbl.Image = Nothing
        Me.lbl.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl.ImageDisabled = Nothing
        Me.lbl.ImageDown = Nothing
        Me.lbl.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.lbl.ImageFocus = Nothing
        Me.lbl.ImageOffset = New System.Drawing.Point(0, 0)
        Me.lbl.ImageOver = Nothing
        Me.lbl.Location = New System.Drawing.Point(930, 534)
        Me.lbl.Name = "lbl"
        Me.lbl.ShowFocus = False
        Me.lbl.Size = New System.Drawing.Size(99, 18)
        Me.lbl.TabIndex = 56
        Me.lbl.TabStop = False
        Me.lbl.Text = "Alteração R$"
        Me.lbl.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.lbl.TextEffectSize = 1.5!
        Me.lbl.TextFadeCycle = CType(-1, Short)
        Me.lbl.TextFadeSpeed = CType(10, Short)
        Me.lbl.TextOffset = New System.Drawing.Point(0, 0)
        Me.lbl.UseVisualStyleBackColor = False
        Me.lbl.Visible = False
        '
        'pnPagamento
        '
        Me.pnPagamento.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnPagamento.AutoScroll = True
        Me.pnPagamento.BackColor = System.Drawing.Color.White
        Me.pnPagamento.Location = New System.Drawing.Point(518, 74)
        Me.pnPagamento.Name = "pnPagamento"
        Me.pnPagamento.Size = New System.Drawing.Size(514, 694)
        Me.pnPagamento.TabIndex = 58
        Me.pnPagamento.Visible = False
        '
        'lblVendedor
        '
        Me.lblVendedor.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblVendedor.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVendedor.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblVendedor.Location = New System.Drawing.Point(12, 709)
        Me.lblVendedor.Name = "lblVendedor"
        Me.lblVendedor.Size = New System.Drawing.Size(236, 24)
        Me.lblVendedor.TabIndex = 59
        Me.lblVendedor.Text = "lblVendedor"
        '
        'lblSubTotal
        '
        Me.lblSubTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSubTotal.AutoSize = True
        Me.lblSubTotal.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSubTotal.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.lblSubTotal.Location = New System.Drawing.Point(254, 707)
        Me.lblSubTotal.Name = "lblSubTotal"
        Me.lblSubTotal.Size = New System.Drawing.Size(137, 29)
        Me.lblSubTotal.TabIndex = 60
        Me.lblSubTotal.Text = "lblSubTotal"
        Me.lblSubTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDesconto
        '
        Me.lblDesconto.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblDesconto.AutoSize = True
        Me.lblDesconto.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDesconto.ForeColor = System.Drawing.Color.Red
        Me.lblDesconto.Location = New System.Drawing.Point(254, 736)
        Me.lblDesconto.Name = "lblDesconto"
        Me.lblDesconto.Size = New System.Drawing.Size(141, 29)
        Me.lblDesconto.TabIndex = 61
        Me.lblDesconto.Text = "lblDesconto"
        Me.lblDesconto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBalanca
        '
        Me.lblBalanca.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBalanca.Appearance = Namtuk.MyCommandButtonNET.ecAppearance.ecFlat
        Me.lblBalanca.AppearanceMode = Namtuk.MyCommandButtonNET.ecAppearanceMode.ecMode256
        Me.lblBalanca.BackColor = System.Drawing.Color.Lime
        Me.lblBalanca.BackColorDisabled = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBalanca.BackColorDown = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBalanca.BackColorFocus = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBalanca.BackColorOver = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblBalanca.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.lblBalanca.BorderColor = System.Drawing.Color.Green
        Me.lblBalanca.Depth = CType(2, Short)
        Me.lblBalanca.DepthEvent = Namtuk.MyCommandButtonNET.ecEvents.ecDepthOnMouseEnter
        Me.lblBalanca.DropDownPicture = Nothing
        Me.lblBalanca.DropDownWidth = CType(18, Short)
        Me.lblBalanca.Enabled = False
        Me.lblBalanca.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBalanca.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblBalanca.ForeColorDisabled = System.Drawing.SystemColors.ControlText
        Me.lblBalanca.ForeColorDown = System.Drawing.SystemColors.ControlText
        Me.lblBalanca.ForeColorFocus = System.Drawing.SystemColors.ControlText
        Me.lblBalanca.ForeColorOver = System.Drawing.SystemColors.HotTrack
        Me.lblBalanca.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.ForwardDiagonal
        Me.lblBalanca.GradientType = Namtuk.MyCommandButtonNET.ecGradientType.ecGradientTypeFill
        Me.lblBalanca.Image = Nothing
        Me.lblBalanca.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBalanca.ImageDisabled = Nothing
        Me.lblBalanca.ImageDown = Nothing
        Me.lblBalanca.ImageEffect = Namtuk.MyCommandButtonNET.ecImageEffect.ecNone
        Me.lblBalanca.ImageFocus = Nothing
        Me.lblBalanca.ImageOffset = New System.Drawing.Point(0, 0)
        Me.lblBalanca.ImageOver = Nothing
        Me.lblBalanca.Location = New System.Drawing.Point(905, 552)
        Me.lblBalanca.Name = "lblBalanca"
        Me.lblBalanca.ShowFocus = False
        Me.lblBalanca.Size = New System.Drawing.Size(124, 18)
        Me.lblBalanca.TabIndex = 57
        Me.lblBalanca.TabStop = False
        Me.lblBalanca.Text = "lblBalanca"
        Me.lblBalanca.TextEffect = Namtuk.MyCommandButtonNET.ecTextEffect.ecNone
        Me.lblBalanca.TextEffectSize = 1.5!
        Me.lblBalanca.TextFadeCycle = CType(-1, Short)
        Me.lblBalanca.TextFadeSpeed = CType(10, Short)
        Me.lblBalanca.TextOffset = New System.Drawing.Point(0, 0)
        Me.lblBalanca.UseVisualStyleBackColor = False
        Me.lblBalanca.Visible = False
        '
        'txtCodigo
        '
        Me.txtCodigo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.txtCodigo.Font = New System.Drawing.Font("Microsoft Sans Serif", 26.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCodigo.ForeColor = System.Drawing.Color.DarkSlateBlue
        Me.txtCodigo.ListaPesquisa = ""
        Me.txtCodigo.Location = New System.Drawing.Point(736, 552)
        Me.txtCodigo.Mascara = ""
        Me.txtCodigo.MaxLength = 20
        Me.txtCodigo.MinLength = 0
        Me.txtCodigo.Name = "txtCodigo"
        Me.txtCodigo.Obrigatorio = False
        Me.txtCodigo.PermiteNegativo = False
        Me.txtCodigo.Service = Nothing
        Me.txtCodigo.SimularEnter = False
        Me.txtCodigo.Size = New System.Drawing.Size(293, 47)
        Me.txtCodigo.Sql = "Select * from T Where Codigo = ?"
        Me.txtCodigo.SQLite = False
        Me.txtCodigo.Tabela = Nothing
        Me.txtCodigo.TabIndex = 0
        Me.txtCodigo.TipoCampo = TextBox.Net.TextBoxEx.TipoCampoConstants.TC_TEXTO
        Me.txtCodigo.txtNome = Nothing
        Me.txtCodigo.ValorPadrao = ""
        Me.txtCodigo.Value = ""
        '
        'LeitorSerialTimer
        '
        Me.LeitorSerialTimer.Interval = 500
        '
        'frmFrenteDeCaixaNova
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1044, 768)
        Me.Controls.Add(Me.lblBalanca)
        Me.Controls.Add(Me.txtCodigo)
        Me.Controls.Add(Me.lblDesconto)
        Me.Controls.Add(Me.lblSubTotal)
        Me.Controls.Add(Me.lblVendedor)
        Me.Controls.Add(Me.cmdCancelarItem)
        Me.Controls.Add(Me.cmdAjuda)
        Me.Controls.Add(Me.cmdCancelarCompra)
        Me.Controls.Add(Me.cmdFrutasVerduras)
        Me.Controls.Add(Me.cmdFinalizar)
        Me.Controls.Add(Me.lblCliente)
        Me.Controls.Add(Me.pnCabecalho)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.pnItens)
        Me.Controls.Add(Me.pnItensCabecalho)
        Me.Controls.Add(Me.lblPasseProduto)
        Me.Controls.Add(Me.pbLogo)
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.lblQuantidade)
        Me.Controls.Add(Me.pnPagamento)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmFrenteDeCaixaNova"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CaldaRio"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.pbLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnItensCabecalho.ResumeLayout(False)
        Me.pnItensCabecalho.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub


End Class
