Imports CaldaRio.Utilidades
Imports CentralCompumate.Net
Imports EnvioWhatsApp

Partial Public Class frmComanda
    Inherits System.Windows.Forms.Form

    Private Sub TxtCodigo_TextChanged(sender As Object, e As EventArgs) Handles txtCodigo.TextChanged
        ' Clears the name and blocked marker so the previous customer's details never stay beside
        ' a different code.
        lblNomeCliente.Text = ""
        lblBloqueada.Visible = False
    End Sub

    Private Sub Grd_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles grd.CellFormatting
    End Sub

    Private Sub Grd_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles grd.RowPostPaint
        fFuncoesGrid.GridBordaSelecao_RowPosPaint(grd, e, False)
    End Sub

    Private Sub Grd_Scroll(sender As Object, e As ScrollEventArgs) Handles grd.Scroll
        fFuncoesGrid.GridBordaSelecao_Scroll(grd)
    End Sub

    Private Sub Grd_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles grd.EditingControlShowing
        Select Case grd.Columns.Item(grd.CurrentCell.ColumnIndex).Name
            Case "QuantidadeAPagar", "ValorTotal", "Rateio"
                ' Grid editing controls are reused between cells, so the handler is removed before
                ' being added; otherwise each edit would attach it again and every key would be
                ' checked several times.
                RemoveHandler e.Control.KeyPress, AddressOf ValidKeyPress
                AddHandler e.Control.KeyPress, AddressOf ValidKeyPress
        End Select
    End Sub

    Private Sub ValidKeyPress(sender As Object, e As KeyPressEventArgs)
        ' Assumes the editing control of these columns is a TextBox.
        Dim txt As System.Windows.Forms.TextBox = sender
        Dim coluna As Integer
        coluna = grd.CurrentCell.ColumnIndex
        ' The handler stays on the reused text box when other columns are edited later, so only
        ' these column positions are filtered and other columns accept any key.
        If coluna = 6 OrElse coluna = 7 OrElse coluna = 10 Then
            Select Case e.KeyChar
                Case "0"c To "9"c
                Case ","c
                    ' Only one comma is allowed as the decimal separator; a second one is refused.
                    If InStr(txt.Text, ",") <> 0 Then
                        e.Handled = True
                    End If
                ' Backspace must pass so the user can still correct the value.
                Case vbBack
                Case Else
                    e.Handled = True
            End Select
        End If
    End Sub

    Private Sub Grd_CellMouseDoubleClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles grd.CellMouseDoubleClick
    End Sub

    Public Function GravarComandaHistorico(byComanda As Integer, byProduto As Integer, byQuantidade As Decimal, byValorUnitario As Decimal, byValorUnitarioOriginal As Decimal, byValorComplemento As Decimal, byEncerrada As Byte, byData As String, byControleMovimento As String, byMesa As Integer, byVendedor As Integer, byCliente As Long, byControleComanda As Double, byDataProducaoIni As String, byDataProducaoFim As String, byDataEntrega As String, byStatus As Integer, byStatusSeparando As Integer, byObservacao As String, byComboQuantidade As Decimal, byProdutoCombo As Double, byProdutoComboControle As Double, byControleGuid As Guid) As Double
        Dim rsInsert As New Recordset
        Dim rsItemObservacao As New Recordset

        GravarComandaHistorico = 0
        With rsInsert
            .Add("", Nothing, Recordset.TP.tpNumeric)
            .Add("Comanda", byComanda)
            .Add("Produto", byProduto)
            .Add("Quantidade", byQuantidade)
            .Add("ValorUnitario", byValorUnitario)
            .Add("Encerrada", byEncerrada)
            If IsDBNull(byData) Then
                .Add("Data", "GETDATE()", Recordset.TP.tpUseVar)
            Else
                .Add("Data", byData, Recordset.TP.tpDate)
            End If

            If Not IsDBNull(byDataProducaoIni) Then .Add("DataProducaoIni", byDataProducaoIni, Recordset.TP.tpDate)
            If Not IsDBNull(byDataProducaoFim) Then .Add("DataProducaoFim", byDataProducaoFim, Recordset.TP.tpDate)
            If Not IsDBNull(byDataEntrega) Then .Add("DataEntrega", byDataEntrega, Recordset.TP.tpDate)

            .Add("ComboQuantidade", byComboQuantidade)
            .Add("ProdutoCombo", byProdutoCombo)
            .Add("ProdutoComboControle", byProdutoComboControle)
            .Add("ControleGuid", byControleGuid.ToString, Recordset.TP.tpText)

            .Add("DataHoraFechamento", "GETDATE()", Recordset.TP.tpUseVar)
            .Add("ControleMovimentoGuid", byControleMovimento, Recordset.TP.tpText)

            .Add("Mesa", byMesa)
            .Add("Vendedor", byVendedor)
            .Add("Cliente", byCliente)
            .Add("Status", byStatus)
            .Add("Observacao", byObservacao, Recordset.TP.tpText)
            .Add("StatusSeparando", byStatusSeparando)
            .Add("ValorAdicional", byValorComplemento)
            .Add("ValorUnitarioOriginal", byValorUnitarioOriginal)

            PDV.glCommander.AtribuirDataOperador(rsInsert)

            .Add("Controle", "@Controle", Recordset.TP.tpUseVar) 'note que o VAR pode ser qualquer coisa, mas o ideal é que seja interpretável
            Dim guid As Guid = Guid.NewGuid
            ' Repeats the insert until a nonzero id comes back, passing the same guid on every
            ' attempt; the function returns that id.
            Do
                GravarComandaHistorico = ExecuteServiceID("INSERT INTO ComandaHistorico " & .Insert, "GERAL", guid)
            Loop While GravarComandaHistorico = 0

            'Gravar as observações de item
            If (byControleComanda > 0) Then
                rsItemObservacao.OpenService("SELECT * FROM ComandaItemObservacao WHERE ControleComanda = " & byControleComanda, "ComandaItemObservacao")
                While Not rsItemObservacao.EOF
                    ' Each observation row of the open tab item is re-pointed at the new history
                    ' id and inserted as a new row.
                    rsItemObservacao.Fields("ControleComanda").Value = GravarComandaHistorico
                    rsItemObservacao.EndAdd()

                    ' A fresh guid is used for each observation row, and that insert repeats until
                    ' a positive id comes back.
                    guid = Guid.NewGuid
                    rsItemObservacao.Add("Controle", "@Controle", Recordset.TP.tpUseVar) 'note que o VAR pode ser qualquer coisa, mas o ideal é que seja interpretável
                    While ExecuteServiceID("INSERT INTO ComandaItemObservacao " & rsItemObservacao.Insert(True), "GERAL", guid) <= 0

                    End While
                    rsItemObservacao.MoveNext()
                End While
            End If

        End With
    End Function

    Private Sub Grd_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles grd.CellContentClick

    End Sub

    Private Sub FrmComanda_Layout(sender As Object, e As LayoutEventArgs)

    End Sub

    Private Sub FrmComanda_Activated(sender As Object, e As EventArgs)

        ' Runs only on the first activation of this form; the global flag is cleared so the touch
        ' terminal opens once per receipt.
        If Not fLoaded Then
            If PDV.glAbrirTouchTerminalVendaAposCupom Then AbrirTouchTerminalVenda()
            fLoaded = True
            PDV.glAbrirTouchTerminalVendaAposCupom = False
        End If

    End Sub

    ''' <summary>
    ''' Async Sub, so callers cannot await the send or catch its errors.
    ''' </summary>
    Private Async Sub EnviarMensagemStatus(ByVal byComanda As Double)
        Dim entregaRetirada As New EnvioStatusPedido(byComanda, PDV.glCommander)
        Await entregaRetirada.EnviarMensagem()
    End Sub

End Class
