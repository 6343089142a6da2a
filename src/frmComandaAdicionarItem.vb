' Lets the operator add one product line to an open comanda: a code, barcode or list pick is
' resolved to a product, then quantity, unit price and total are shown in the form, and the line
' is saved. Load reads terminal settings and operator permissions into the form fields, and the
' Activated and text-change handlers use fAtivo to run only after Load. ProcuraProduto fills the
' inputs and Gravacao checks and inserts them, first into Comanda when the comanda field is shown,
' then into ComandaTemp. After saving, the form refreshes frmComanda's grid and clears itself for
' the next item.
Imports CentralCompumate.Net

Public Class frmComandaAdicionarItem

    ' ########################################################
    '                     VARIÁVEIS                           
    ' ########################################################
    Private fAtivo As Boolean = False
    ''' <summary>
    ''' Taken from the first character of the operator's PERMITIR string in Load; if the operator
    ''' row is missing it stays False.
    ''' </summary>
    Private fPermiteAlterarPreco As Boolean
    ''' <summary>
    ''' Load fills this and the next limit, replacing a zero setting with 1000 and 10000, so
    ''' Gravacao's "&gt; 0" tests pass unless a setting is negative.
    ''' </summary>
    Private fQtdeMaximaNoCaixa As Double
    Private fValorTotalMaximoCaixa As Double
    ' ########################################################
    '                       EVENTOS                          
    ' ########################################################

    Private Sub cmdListaProduto_Click(sender As Object, e As EventArgs) Handles cmdListaProduto.Click
        AbrirLista()
    End Sub

    Private Sub frmComandaAdicionarItem_Activated(sender As Object, e As EventArgs) Handles Me.Activated

        If fAtivo Then Exit Sub
        fAtivo = True

        ' When the comanda number came in from frmComanda, the cursor skips straight to the
        ' product field.
        If txtComanda.Visible And CStr(txtComanda.Text) <> CStr(txtComanda.ValorPadrao) Then
            txtProduto.Focus()
            txtProduto.SelectAll()
        End If

    End Sub
    Private Sub frmComandaAdicionarItem_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dispose()
    End Sub

    Private Sub frmComandaAdicionarItem_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        ' Enter calls setPosDown only when the active control is not a TextBoxEx; Escape closes
        ' the form from any control.
        If e.KeyCode = Keys.Enter Then
            ' Evita [ENTER] para não executar o setPosDown
            If TypeOf (Me.ActiveControl) Is TextBox.Net.TextBoxEx Then
            Else
                setPosDown()
            End If
        End If

        If e.KeyCode = Keys.Escape Then Me.Close()

    End Sub

    ' ########################################################
    '                    EVENTO DE OBJETOS
    ' ########################################################
    Private Sub AbrirLista()
        Dim lTblPermissao As SQLiteData.RecordsetSQLite = New SQLiteData.RecordsetSQLite

        ' With no operator logged in (code 0) the list opens without the permission check.
        If glCodigoOperador <> 0 Then
            lTblPermissao.Open("SELECT PERMITIR FROM Operador WHERE Codigo = " & glCodigoOperador, dbGeralLite, True, 0, 10, 0)
            If lTblPermissao.EOF Then Exit Sub

            ' The ninth character of PERMITIR controls list access: "0" asks for a password, and a
            ' refused password cancels the list.
            If Mid(lTblPermissao!PERMITIR, 9, 1) = "0" Then
                If Not Log.LogPedirSenha("LISTA PRODUTOS", "Senha para LISTA PRODUTOS", glTerminal_UltimaSequencia, glCodigoTerminal, "", "", "", 0, 0, False, "", "") Then Exit Sub
            End If

        End If

        ' A cancelled list leaves the fields as they are; a picked code is looked up at once, and
        ' the fields are cleared if the lookup fails.
        If Not Pesquisar.MontaListaSQL("CALDARIOPRODUTO", "", "", False) Then Exit Sub
        txtProduto.Text = Pesquisar.glCodigo
        If Not ProcuraProduto(txtProduto.Text) Then LimpaCampos()
        txtProduto.Focus()

    End Sub
    ''' <summary>
    ''' Resets every input to its default value and puts the unit label back to "UN".
    ''' </summary>
    Private Sub LimpaCampos()
        txtProduto.SetaPadrao()
        txtNomeProduto.SetaPadrao()
        txtQuantidade.SetaPadrao()
        lblUnidade.Text = "UN"
        txtValorUnitario.SetaPadrao()
        txtTotal.SetaPadrao()
    End Sub

    ''' <summary>
    ''' Resolves a typed code, barcode or scale barcode to one price-list row and fills the form
    ''' with it. Returns True only when the fields were filled; on every failure the message loops
    ''' end only on Cancel, and then it returns False.
    ''' </summary>
    Private Function ProcuraProduto(byCodigoProduto As String) As Boolean

        Dim vCodigoProduto As String = ""
        Dim vNomeProduto As String = ""
        Dim vQuantidade As Double = 0
        Dim vUnidade As String = ""
        Dim vValorUnitario As Double = 0
        Dim vValorLista As Double = 0
        Dim lCodigoVerificador As Boolean = False
        Dim lTblProduto As New SQLiteData.RecordsetSQLite
        Dim lTblProdutoBarra As New SQLiteData.RecordsetSQLite
        Dim vQueryProduto As String = ""
        Dim vProdutoCodigoBarra As String = ""


        ProcuraProduto = False

        If Len(byCodigoProduto) = 0 Then Exit Function
        ' Rejects text that is not numeric, that is numerically zero, or whose last character is
        ' not a digit.
        If Not IsNumeric(byCodigoProduto) Or glCommander.ValNull(byCodigoProduto, "**") = 0 Or Not IsNumeric(Strings.Right(byCodigoProduto, 1)) Then
            Do
                If MsgBox("Produto não cadastrado! - ESC para Cancelar.", vbExclamation + vbRetryCancel, "Atenção") = vbCancel Then
                    txtProduto.Focus()
                    txtProduto.SelectAll()
                    Exit Function
                End If
            Loop
        End If
        ' Rejects codes that are numeric but fractional, e.g. "12.5", because Fix gives 12.
        If Fix(byCodigoProduto) <> byCodigoProduto Then
            Do
                If MsgBox("Produto não cadastrado! - ESC para Cancelar.", vbExclamation + vbRetryCancel, "Atenção") = vbCancel Then
                    txtProduto.Focus()
                    txtProduto.SelectAll()
                    Exit Function
                End If
            Loop
        End If

        ' Codes longer than six characters are treated as barcodes and looked up in ProdutoBarra
        ' first; shorter ones are used as the product code directly.
        If Len(byCodigoProduto) > 6 Then
            lTblProdutoBarra.Open("SELECT Produto, UnidadeBarra FROM ProdutoBarra WHERE Barra = " & byCodigoProduto, dbGeralLite, True, 0, 10, 0)
            If lTblProdutoBarra.EOF Then
                ' An unknown 13-digit barcode starting with 2 is read as a scale label, and the
                ' product code is cut from position 2. For example, "2012340012509" with five
                ' configured digits gives "01234".
                If Strings.Left(byCodigoProduto, 1) = 2 And Len(byCodigoProduto) = 13 Then
                    lCodigoVerificador = True
                    vCodigoProduto = Mid(byCodigoProduto, 2, glTblPDVTerminal.Item("DigitosProdutoBalanca"))
                End If
            Else
                vCodigoProduto = lTblProdutoBarra!Produto
                vProdutoCodigoBarra = Trim(lTblProdutoBarra.Item("UnidadeBarra"))
            End If
        Else
            vCodigoProduto = byCodigoProduto
        End If

        ' Barcodes found in ProdutoBarra are queried by barcode; scale labels and short codes are
        ' queried by product code, with QuantidadeBarra forced to 0.
        If Len(byCodigoProduto) > 6 And lCodigoVerificador = False Then

            vQueryProduto = " Select *,CASE WHEN ListaOrigem = 'Promocao' THEN 'PROMOÇÃO' ELSE '' END AS Promocao, ProdutoBarra.Quantidade AS QuantidadeBarra, Forcli.Nome AS FornecedorNome"
            vQueryProduto = vQueryProduto & " FROM Produto"
            vQueryProduto = vQueryProduto & " INNER JOIN ListaPreco on Produto.Codigo = ListaPreco.produto "
            vQueryProduto = vQueryProduto & " LEFT JOIN ProdutoBarra ON Produto.Codigo = ProdutoBarra.Produto "
            vQueryProduto = vQueryProduto & " LEFT JOIN Forcli ON Produto.Fornecedor = Forcli.Codigo"
            vQueryProduto = vQueryProduto & " WHERE ProdutoBarra.Barra = " & byCodigoProduto & " "
            ' When the unit-by-barcode setting is 1 and the barcode row names a unit, the price
            ' row is matched by unit; otherwise it is matched by equal pack quantity.
            If glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TerminalPDVUtilizarUnidadeCodigoBarras", dbGeralLite), "**") = 1 Then
                If vProdutoCodigoBarra <> "" Then
                    vQueryProduto = vQueryProduto & " and ListaPreco.UN = '" & Replace(vProdutoCodigoBarra, "'", "''") & "'"
                Else
                    vQueryProduto = vQueryProduto & " and ProdutoBarra.Quantidade = ListaPreco.Quantidade "
                End If
            Else
                vQueryProduto = vQueryProduto & " and ProdutoBarra.Quantidade = ListaPreco.Quantidade "
            End If
            ' Only the first row is read, so the ascending sort makes the price row with the
            ' smallest quantity win when several match.
            vQueryProduto = vQueryProduto & " order by ListaPreco.Quantidade "

        Else

            vQueryProduto = "SELECT *,CASE WHEN ListaOrigem = 'Promocao' THEN 'PROMOÇÃO' ELSE '' END AS Promocao, 0 as QuantidadeBarra, Forcli.Nome AS FornecedorNome"
            vQueryProduto = vQueryProduto & " from Produto"
            vQueryProduto = vQueryProduto & " inner join ListaPreco on Produto.Codigo = ListaPreco.produto"
            vQueryProduto = vQueryProduto & " LEFT JOIN Forcli ON Produto.Fornecedor = Forcli.Codigo"
            vQueryProduto = vQueryProduto & " where produto.codigo = " & vCodigoProduto & " order by ListaPreco.Quantidade "

        End If

        lTblProduto.Open(vQueryProduto, dbGeralLite, True, 0, 10, 0)
        If lTblProduto.EOF Then
            Do
                If MsgBox("Produto não cadastrado ou inativo! - ESC para Cancelar.", vbExclamation + vbRetryCancel, "Atenção") = vbCancel Then
                    txtProduto.Focus()
                    txtProduto.SelectAll()
                    Exit Function
                End If
            Loop
        End If

        ' A scale label whose product has no BalancaTipo is refused. OK shows the message again
        ' and Cancel leaves, and either way the function returns False.
        If lCodigoVerificador Then
            If lTblProduto!BalancaTipo = "" Then
                Do
                    If MsgBox("PRODUTO INVÁLIDO. Codigos de Barra que começam com 2 devem estar marcados com o TIPO DE BALANÇA!", vbCritical + vbOKCancel) = vbCancel Then
                        Exit Do
                    End If
                    txtProduto.Focus()
                    txtProduto.SelectAll()
                Loop
                Exit Function
            End If
        End If

        ' The unit on the price row wins over the product's own unit when it is not empty.
        If lTblProduto!UN <> "" Then
            vUnidade = lTblProduto.Item("UN")
        Else
            vUnidade = lTblProduto.Item("Unidade")
        End If

        vCodigoProduto = lTblProduto.Item("Codigo")
        vNomeProduto = lTblProduto.Item("Nome")
        vValorUnitario = lTblProduto.Item("Preco")
        vQuantidade = 1

        ' For pack barcodes the quantity becomes the pack size, e.g. 12 for a box barcode whose
        ' QuantidadeBarra is 12.
        If Len(byCodigoProduto) > 6 Then
            If lTblProduto.Item("QuantidadeBarra") > 0 Then
                vQuantidade = vQuantidade * lTblProduto.Item("QuantidadeBarra")
            End If
        End If

        If lCodigoVerificador Then
            ' Characters 8 to 12 of the label carry the price in cents, e.g. "01250" gives 12.50.
            vValorLista = Mid(byCodigoProduto, 8, 5) / 100
            If lTblProduto!balancatipo = "P" Then
                ' For type "P" the quantity is value divided by unit price, rounded to three
                ' decimals, e.g. 12.50 / 25.00 gives 0.500.
                vQuantidade = Format(vValorLista / vValorUnitario, "0.000")
            Else
                ' For other types a whole quotient becomes the quantity (12.50 / 2.50 gives 5).
                ' Otherwise the label value becomes the unit price with quantity 1, e.g. 12.50 /
                ' 3.00 gives price 12.50.
                If vValorUnitario <> 0 AndAlso Format(CInt(vValorLista / vValorUnitario), "0.000") = Format(vValorLista / vValorUnitario, "0.000") Then
                    vQuantidade = vValorLista / vValorUnitario
                Else
                    vValorUnitario = vValorLista
                    vQuantidade = 1
                End If
            End If
        End If

        ' Preenchimento
        txtProduto.Text = vCodigoProduto
        txtNomeProduto.Text = vNomeProduto
        txtQuantidade.Value = vQuantidade
        lblUnidade.Text = vUnidade
        txtValorUnitario.Value = vValorUnitario
        txtTotal.Value = vQuantidade * vValorUnitario

        ' The price can be edited when the product has no price or the operator has the price
        ' permission.
        If vValorUnitario = 0 Or fPermiteAlterarPreco Then
            txtValorUnitario.ReadOnly = False
        Else
            txtValorUnitario.ReadOnly = True
        End If
        ' Retorno
        ProcuraProduto = True

    End Function
    ''' <summary>
    ''' Enter with a valid product either saves at once, using the quantity set by the lookup, or
    ''' moves to the quantity field, depending on chkGravarDireto.
    ''' </summary>
    Private Sub txtProduto_KeyDown(sender As Object, e As KeyEventArgs) Handles txtProduto.KeyDown
        If e.KeyCode = Keys.F4 Then
            AbrirLista()
        End If
        If e.KeyCode = Keys.Enter Then
            If Not ProcuraProduto(txtProduto.Text) Then
                LimpaCampos()
                txtProduto.Focus()
            Else
                If chkGravarDireto.Checked Then
                    Gravacao()
                Else
                    txtQuantidade.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Checks the inputs and inserts the item, then refreshes frmComanda and clears the form. Any
    ''' check that fails keeps the form as it is, and Cancel in a message loop moves focus to the
    ''' field to correct.
    ''' </summary>
    Private Sub Gravacao()

        Dim vRegistro As Double = 0
        Dim vIdTransacao As Guid

        'Para nao dar a mensagem se nao estiver visivel
        If txtComanda.Visible Then
            ' The comanda number must pass its field check and then the EAN-13 check digit test,
            ' which CalculateCheckSum skips unless the configuration turns it on.
            If Not txtComanda.Verifica() Then Exit Sub

            If Not CalculateCheckSum(txtComanda.Text, True) Then
                MsgBox("Comanda inválida!", vbCritical, "Mensagem")
                txtComanda.Focus()
                Exit Sub
            End If
        End If
        If Not txtProduto.Verifica() Then Exit Sub
        If Not txtQuantidade.Verifica() Then Exit Sub
        ' After the field checks come four range checks, in order: quantity above the limit,
        ' quantity not positive, total above the limit, total not positive.
        If Not txtValorUnitario.Verifica() Then Exit Sub

        ' Quando estiver operando no Caixa
        If fQtdeMaximaNoCaixa > 0 And txtQuantidade.Text > fQtdeMaximaNoCaixa Then
            Do
                If MsgBox("Quantidade não Permitida. Limite MÁXIMO EXCEDIDO.", vbExclamation + vbRetryCancel, "Mensagem") = vbCancel Then
                    txtQuantidade.Focus()
                    Exit Sub
                End If
            Loop
        End If

        If txtQuantidade.Text <= 0 Then
            Do
                If MsgBox("Quantidade não pode ser igual ou menor que zero.", vbExclamation + vbRetryCancel, "Mensagem") = vbCancel Then
                    txtQuantidade.Focus()
                    Exit Sub
                End If
            Loop
        End If

        ' The total is compared, not the unit price, although focus goes back to the unit price
        ' field.
        If fValorTotalMaximoCaixa > 0 And txtTotal.Text > fValorTotalMaximoCaixa Then
            Do
                If MsgBox("Valor não permitido. Limite MÁXIMO EXCEDIDO.", vbExclamation + vbRetryCancel, "Mensagem") = vbCancel Then
                    txtValorUnitario.Focus()
                    Exit Sub
                End If
            Loop
        End If

        If txtTotal.Text <= 0 Then
            Do
                If MsgBox("Valor não não pode ser igual ou menor que zero.", vbExclamation + vbRetryCancel, "Mensagem") = vbCancel Then
                    txtValorUnitario.Focus()
                    Exit Sub
                End If
            Loop
        End If

        ' One Recordset builds both rows; Add() with no arguments is called before each row's
        ' field list.
        Dim rBanco As New Recordset

        If txtComanda.Visible Then

            rBanco.Add()
            rBanco.Add("Controle", "@Controle", Recordset.TP.PED_SUMIU)
            rBanco.Add("Comanda", txtComanda.Text)
            rBanco.Add("Produto", txtProduto.Text)
            rBanco.Add("Quantidade", txtQuantidade.Text)
            rBanco.Add("ValorUnitario", txtValorUnitario.Text)
            rBanco.Add("Data", "getdate()", Recordset.TP.PED_SUMIU)
            rBanco.Add("Encerrada", 1)
            rBanco.Add("Vendedor", glCodigoVendedor)
            glCommander.AtribuirDataOperador(rBanco)

            ' Chama metodo de update passando o GUID que inicia a transacao e Herda os registros Alterados ou inseridos com o ID 
            vIdTransacao = Guid.NewGuid
            ' Repeats until the service returns a positive id or the user cancels. That id links
            ' the ComandaTemp row below to this Comanda row through Controle.
            Do
                vRegistro = ExecuteServiceID("INSERT INTO Comanda " & rBanco.Insert(False), "GERAL", vIdTransacao, False, True)
                If vRegistro > 0 Then Exit Do
                If MsgBox("Falha ao gravar o item. - ESC para Cancelar.", vbExclamation + vbRetryCancel, "Atenção") = vbCancel Then Exit Sub
            Loop

        End If

        ' The ComandaTemp row repeats the item data and adds the terminal code and product name;
        ' the comanda number is included only when that field is shown.
        rBanco.Add()
        rBanco.Add("PDVTerminal", glTblPDVTerminal!Codigo)
        rBanco.Add("Produto", txtProduto.Text)
        rBanco.Add("ProdutoNome", txtNomeProduto.Text, Recordset.TP.SEM_APOST)
        rBanco.Add("Quantidade", txtQuantidade.Text)
        rBanco.Add("ValorUnitario", txtValorUnitario.Text)
        If txtComanda.Visible Then rBanco.Add("Comanda", txtComanda.Text)
        rBanco.Add("Data", "getdate()", Recordset.TP.PED_SUMIU)
        rBanco.Add("Encerrada", 1)
        rBanco.Add("Vendedor", glCodigoVendedor)
        glCommander.AtribuirDataOperador(rBanco)

        ' Chama metodo de update passando o GUID que inicia a transacao e Herda os registros Alterados ou inseridos com o ID 
        If vRegistro = 0 Then
            ' vRegistro is still 0 only when no Comanda row was written, so this row gets its own
            ' Controle and its own retry loop.
            rBanco.Add("Controle", "@Controle", Recordset.TP.PED_SUMIU)
            vIdTransacao = Guid.NewGuid
            Do
                If ExecuteServiceID("INSERT INTO ComandaTemp " & rBanco.Insert(False), "GERAL", vIdTransacao, False, True) > 0 Then Exit Do
                If MsgBox("Falha ao gravar o item. - ESC para Cancelar.", vbExclamation + vbRetryCancel, "Atenção") = vbCancel Then Exit Sub
            Loop
        Else
            ' Links this row to the Comanda row just created, whose id the service returned.
            rBanco.Add("Controle", vRegistro)
            vIdTransacao = Guid.NewGuid
            ExecuteService("INSERT INTO ComandaTemp " & rBanco.Insert(False), "GERAL", vIdTransacao, False, True)
        End If

        ' The grid refresh and field reset run only after both inserts, so a cancel in an earlier
        ' retry loop keeps the typed data.
        frmComanda.AtualizaGrid()
        LimpaCampos()
        txtProduto.Focus()
        txtProduto.SelectAll()

    End Sub

    ''' <summary>
    ''' Tests the EAN-13 check digit of the given text, or returns True at once when
    ''' byVerificaConfiguracao is set and the TerminalPDVComandaValidarEAN setting is not 1.
    ''' </summary>
    Public Function CalculateCheckSum(m_BarcodeText As String, Optional byVerificaConfiguracao As Boolean = True) As Boolean

        Dim I As Integer
        Dim pad As String
        Dim cd As String
        Dim lVerificaCodigo As Boolean = False
        Dim vControle As Integer

        'Verifica o campo se quer utilizar a validação do Codigo EAN
        If byVerificaConfiguracao Then
            If glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TerminalPDVComandaValidarEAN", dbGeralLite), "**") = 1 Then
                lVerificaCodigo = True
            Else
                lVerificaCodigo = False
            End If
            If lVerificaCodigo = False Then
                Return True
            End If
        End If

        'Variable pad holds the 13 digits of the EAN, cleaned of non numeric characters; cd holds the last one
        vControle = 11
        ' Non-digits are dropped and the rest is left-padded to 13 with zeros, so for up to 13
        ' digits the last one, pad(12), is the check digit.
        pad = glCommander.SoNumeros(m_BarcodeText, "")
        pad = pad.ToString.PadLeft(13, "0")
        cd = pad(12).ToString()
        Dim output As Integer = 0
        Dim vValidaCodigoBarra As Integer = 0

        Try
            ' Walks the first twelve digits from right to left. Odd steps (indices 11, 9, …, 1) go
            ' to vValidaCodigoBarra, which is weighted by 3; even steps go to output.
            For I = 1 To 12
                If I Mod 2 = 0 Then
                    output = output + glCommander.SoNumeros(CStr(pad(vControle)), "")
                Else
                    vValidaCodigoBarra = vValidaCodigoBarra + glCommander.SoNumeros(CStr(pad(vControle)), "")
                End If
                vControle = vControle - 1
            Next I
            output = output + 3 * vValidaCodigoBarra
            ' Worked example: "123" pads to "0000000000123", with check digit 3; output = 1 + 3 ×
            ' 2 = 7, and (10 − 7) Mod 10 = 3, so it matches.
            pad = (10 - (output Mod 10)) Mod 10
            'Checks if the CheckSum is the same as the last character of the EAN,if not , there was an error in reading
            If pad = cd Then
                Return True
            End If
            Return False
        Catch ex As Exception
            ' Any exception is shown to the user and counts as an invalid code.
            MessageBox.Show(ex.Message)
            Return False
        End Try
    End Function

    Private Sub txtValorUnitario_KeyDown(sender As Object, e As KeyEventArgs) Handles txtValorUnitario.KeyDown
        If e.KeyCode = Keys.Enter Then
            Gravacao()
        End If
    End Sub

    Private Sub CalculaTotal()

        ' Ignored until the form is active, so changes made during Load do not recompute the
        ' total.
        If fAtivo = False Then Exit Sub

        ' A zero quantity or zero price gives a total of 0; otherwise both texts go through
        ' ValNull before multiplying.
        If txtQuantidade.Text = 0 Or txtValorUnitario.Text = 0 Then
            txtTotal.Value = 0
        Else
            txtTotal.Value = CDbl(glCommander.ValNull(txtQuantidade.Text, "**")) * CDbl(glCommander.ValNull(txtValorUnitario.Text, "**"))
        End If
    End Sub

    Private Sub txtQuantidade_TextChanged(sender As Object, e As EventArgs) Handles txtQuantidade.TextChanged
        CalculaTotal()
    End Sub

    Private Sub txtValorUnitario_TextChanged(sender As Object, e As EventArgs) Handles txtValorUnitario.TextChanged
        CalculaTotal()
    End Sub

    Private Sub frmComandaAdicionarItem_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim lTblPermissao As SQLiteData.RecordsetSQLite = New SQLiteData.RecordsetSQLite

        ' Reset here so the TextChanged events raised while Load sets values do nothing until
        ' Activated runs.
        fAtivo = False

        Me.BackColor = glCaldaRioCor

        ' The auto-save choice is kept per terminal in the local database, under a key that ends
        ' with the terminal code. Setting Checked here raises chkGravarDireto_CheckedChanged when
        ' the value changes.
        If glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "PDVComandaItemGravaDireto" & glTblPDVTerminal!Codigo, dbLocalLite), "**") = 0 Then
            chkGravarDireto.Checked = False
        Else
            chkGravarDireto.Checked = True
        End If

        ' When the setting is 0 the comanda field is hidden, and Gravacao then skips the Comanda
        ' table; otherwise the number is copied, digits only, from frmComanda.
        If glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TerminalPDVComandaInformarNumeroItem", dbGeralLite), "**") = 0 Then
            lblComanda.Visible = False
            txtComanda.Visible = False
        Else
            txtComanda.Text = glCommander.SoNumeros(frmComanda.txtCodigo.Text, "")
            txtProduto.Focus()
        End If


        ' Preenche a variavel dos limites no caixa
        fQtdeMaximaNoCaixa = glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TerminalPDVQtdeMaximaNoCaixa", dbGeralLite), "**")
        fValorTotalMaximoCaixa = glCommander.ValNull(BuscaEntradaPadraoSQLite(glCommander, "TerminalPDVValorTotalMaximoCaixa", dbGeralLite), "**")

        ' The limits are set before the operator query, so they stay in place even when Load exits
        ' early below.
        If fQtdeMaximaNoCaixa = 0 Then fQtdeMaximaNoCaixa = 1000
        If fValorTotalMaximoCaixa = 0 Then fValorTotalMaximoCaixa = 10000

        lTblPermissao.Open("SELECT PERMITIR FROM Operador WHERE Codigo = " & glCodigoOperador, dbGeralLite, True, 0, 10, 0)
        If lTblPermissao.EOF Then Exit Sub

        ' The first character of PERMITIR grants price editing; "0" denies it.
        If Mid(lTblPermissao.Item("PERMITIR"), 1, 1) = "0" Then
            fPermiteAlterarPreco = False
        Else
            fPermiteAlterarPreco = True
        End If

    End Sub

    Private Sub chkGravarDireto_CheckedChanged(sender As Object, e As EventArgs) Handles chkGravarDireto.CheckedChanged

        If chkGravarDireto.Checked Then
            ' Saves the auto-save choice under the same per-terminal key that Load reads, so the
            ' next opening restores it.
            GravaEntradaPadraoSQLite(glCommander, "PDVComandaItemGravaDireto" & glTblPDVTerminal.Item("Codigo"), 1, dbLocalLite, 0)
        Else
            GravaEntradaPadraoSQLite(glCommander, "PDVComandaItemGravaDireto" & glTblPDVTerminal.Item("Codigo"), 0, dbLocalLite, 0)
        End If

        txtProduto.Focus()
        txtProduto.SelectAll()

    End Sub

    Private Sub txtProduto_TextChanged(sender As Object, e As EventArgs) Handles txtProduto.TextChanged


    End Sub
End Class
