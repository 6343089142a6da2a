Option Explicit On

''' <summary>
''' One payment line (condition and amount) inside LayPagamento.pnPagamento. PDV.CondicaoPgto*
''' create and cast them, sum txtValor.Text and read and clear the surcharge of each line, so
''' txtValor always holds a number.
''' </summary>
Public Class layPagamentoItens

    Public pbCondicaoPgto As Integer
    Public pbIndiceFormaPgto As Integer
    Public pbTeclaAtalho As String = ""
    ''' <summary>CondicoesPgto.JuroPrecoVenda: the condition's surcharge, in % of the amount paid with it.</summary>
    Public pbJuroPrecoVenda As Decimal
    Public pbObsLivre As String = ""
    Private fAcrescimo As Decimal

    Public Function GetAcrescimoCondicaoPgto() As Decimal
        Return fAcrescimo
    End Function

    Public Sub SetAcrescimoCondicaoPgto(ByVal byValor As Decimal)
        fAcrescimo = byValor
    End Sub

    Public Function GetValor() As Decimal
        Return CDec(txtValor.Text)
    End Function

    ''' <summary>
    ''' Writes the amount; byOpcao also recomputes the condition's surcharge on it, and a byTexto
    ''' given becomes the line's ObsLivre.
    ''' </summary>
    Public Sub SetValor(ByVal byValor As Decimal, ByVal byOpcao As Boolean, ByVal byTexto As String)
        txtValor.Text = Format(byValor, "0.00")
        If byOpcao Then fAcrescimo = Math.Round(byValor * pbJuroPrecoVenda / 100, 2, MidpointRounding.AwayFromZero)
        If byTexto <> "" Then pbObsLivre = byTexto
    End Sub

    Private Function Pagamento() As LayPagamento
        Return Me.Parent.Parent
    End Function

    Private Sub txtValor_GotFocus(sender As Object, e As EventArgs) Handles txtValor.GotFocus
        Pagamento.pbPagamentoFocoPosicao = Me.Parent.Controls.GetChildIndex(Me)
        txtValor.SelectAll()
    End Sub

    ''' <summary>
    ''' A typed amount that is not a number counts as zero; once the sale is finished (the lines are
    ''' cleared with it) or the line removed (DEL, while it had the focus) nothing is redrawn.
    ''' </summary>
    Private Sub txtValor_Validated(sender As Object, e As EventArgs) Handles txtValor.Validated
        If Not PDV.glEmVenda Or Me.Parent Is Nothing Then Exit Sub
        SetValor(If(IsNumeric(txtValor.Text), CDec(txtValor.Text), 0), True, "")
        Pagamento.MostraDados(False)
    End Sub

    ''' <summary>The payment screen's keys reach it from the line that has the focus.</summary>
    Private Sub txtValor_KeyDown(sender As Object, e As KeyEventArgs) Handles txtValor.KeyDown
        If Pagamento.ProcessaEvento(e.KeyCode Or (e.Modifiers And Not Keys.Shift)) Then e.SuppressKeyPress = True
    End Sub

    ''' <summary>Only digits and the decimal comma are typed into the amount.</summary>
    Private Sub txtValor_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtValor.KeyPress
        If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> "," And Not Char.IsControl(e.KeyChar) Then e.Handled = True
    End Sub

End Class
