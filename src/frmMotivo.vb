' Shows a modal list of reasons of one kind, cancellation or discount, fixed when the form is
' built, read from the Motivo table, and hands the chosen name back to the caller. On load it
' paints both buttons in the PDV theme colour, builds the grid columns and then binds the query
' result. Each activation sets the title, focuses the grid and selects the first row. Enter, F3
' and the Confirm button go through ProcessaEvento to Confirmar, which stores the current row's
' Nome and closes with OK. Escape and the Cancel button close with Cancel.
Option Explicit On


Public Class frmMotivo

#Region "Declarações"

    ''' <summary>
    ''' Cancelado is 0 and Desconto is 1. The numeric value goes into the SQL filter and the
    ''' lowercased name into the title, so order and spelling both matter. For example, Desconto
    ''' gives "WHERE Tipo = 1" and the title "Selecione o motivo de desconto".
    ''' </summary>
    Enum Tipo
        Cancelado
        Desconto
    End Enum

    Private fFuncoesGrid As Grid = New Grid
    Private fTipo As Tipo

    ''' <summary>
    ''' Holds the Nome of the chosen row. A dialog that closes with Cancel leaves it empty, because
    ''' Confirmar only keeps a non-empty name when it also closes with OK.
    ''' </summary>
    Public Property pbMotivoSelecionado As String = ""

#End Region

#Region "Construtores"

    Public Sub New(ByVal byTipo As Tipo)
        InitializeComponent()

        ' Stored before Load runs, because both the query and the title read it.
        fTipo = byTipo
    End Sub

#End Region

#Region "Eventos"

#Region "Formulário"

    Private Sub frmMotivo_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Every back-colour state and the border of each button get the same theme colour, so the
        ' buttons look flat in all states. InverteCorBotao then flips their look, and the GotFocus
        ' and LostFocus handlers flip it again on each focus change.
        BackColor = PDV.glCaldaRioCor
        cmdConfirmar.BackColor = PDV.glCaldaRioCor
        cmdConfirmar.BackColorDisabled = PDV.glCaldaRioCor
        cmdConfirmar.BackColorDown = PDV.glCaldaRioCor
        cmdConfirmar.BackColorFocus = PDV.glCaldaRioCor
        cmdConfirmar.BackColorOver = PDV.glCaldaRioCor
        cmdConfirmar.BorderColor = PDV.glCaldaRioCor
        PDV.InverteCorBotao(cmdConfirmar)
        cmdCancelar.BackColor = PDV.glCaldaRioCor
        cmdCancelar.BackColorDisabled = PDV.glCaldaRioCor
        cmdCancelar.BackColorDown = PDV.glCaldaRioCor
        cmdCancelar.BackColorFocus = PDV.glCaldaRioCor
        cmdCancelar.BackColorOver = PDV.glCaldaRioCor
        cmdCancelar.BorderColor = PDV.glCaldaRioCor
        PDV.InverteCorBotao(cmdCancelar)
        ' MontaGrid must run first. AutoGenerateColumns is off, so only the DataPropertyName set
        ' on each column ties the Codigo, Nome and Tipo fields of the query to the grid.
        MontaGrid()
        AtualizaGrid()
    End Sub

    Private Sub frmMotivo_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        lblTitulo.Text = "Selecione o motivo de " & fTipo.ToString().ToLower
        lblTitulo.Update()
        grdGridMotivos.Focus()
        ' Runs on every activation, so returning from a message box selects the first row again.
        If grdGridMotivos.Rows.Count > 0 Then grdGridMotivos.Rows(0).Selected = True
    End Sub

    Private Sub MontaGrid()
        ' Row text takes the form's theme colour, which Load assigned just before this call.
        grdGridMotivos.RowsDefaultCellStyle.ForeColor = BackColor
        grdGridMotivos.RowsDefaultCellStyle.BackColor = Color.White
        grdGridMotivos.AlternatingRowsDefaultCellStyle.BackColor = Color.White
        grdGridMotivos.AutoGenerateColumns = False
        grdGridMotivos.AllowUserToAddRows = False
        grdGridMotivos.AllowUserToDeleteRows = True
        grdGridMotivos.TopLeftHeaderCell.Style.ForeColor = Color.Transparent
        grdGridMotivos.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        grdGridMotivos.RowHeadersVisible = False
        grdGridMotivos.MultiSelect = False
        grdGridMotivos.Columns.Clear()
        grdGridMotivos.RowHeadersDefaultCellStyle.ForeColor = BackColor
        grdGridMotivos.ColumnHeadersVisible = False

        grdGridMotivos.Columns.Add("Codigo", "Codigo")
        With grdGridMotivos.Columns("Codigo")
            .ReadOnly = True
            .DataPropertyName = "Codigo"
            ' Codigo and Tipo stay hidden. Only Nome is shown, and only Nome is read back in
            ' Confirmar.
            .Width = 0
            .Visible = False
        End With

        grdGridMotivos.Columns.Add("Nome", "Nome")
        With grdGridMotivos.Columns("Nome")
            .ReadOnly = True
            .DataPropertyName = "Nome"
            .Width = 450
            .Visible = True
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With

        grdGridMotivos.Columns.Add("Tipo", "Tipo")
        With grdGridMotivos.Columns("Tipo")
            .ReadOnly = True
            .DataPropertyName = "Tipo"
            .Width = 0
            .Visible = False
            .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        End With
    End Sub

    Private Sub AtualizaGrid()
        Dim TmpRst As SQLiteData.RecordsetSQLite = New SQLiteData.RecordsetSQLite
        Dim SQL As String = ""

        SQL = "SELECT Codigo, Nome, Tipo"
        SQL = SQL & " FROM Motivo"
        SQL = SQL & " WHERE Tipo = " & fTipo

        Call TmpRst.Open(SQL, dbGeralLite, True, 0, 10, 0)

        If Not TmpRst.EOF Then
            ' The grid binds to the default view of a copy of the result table, not to the
            ' recordset's own table.
            grdGridMotivos.DataSource = TmpRst.DataTable.Copy.DefaultView
        Else
            Call PDV.MsgBoxNovo("Não foi encontrado nenhum motivo para " & fTipo.ToString, "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
            ' On an empty result this sets Cancel from inside Load, so the caller gets
            ' DialogResult.Cancel without the list ever showing.
            DialogResult = DialogResult.Cancel
        End If
    End Sub

    Private Sub frmMotivo_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Enter and F3 confirm and Escape cancels. Any other key is ignored here.
        If (e.KeyCode = Keys.Escape) Or (e.KeyCode = Keys.F3) Or (e.KeyCode = Keys.F4) Or (e.KeyCode = Keys.Enter) Then ProcessaEvento(e.KeyCode)
    End Sub

    Private Sub grdGridMotivos_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles grdGridMotivos.RowPostPaint
        Call fFuncoesGrid.GridBordaSelecao_RowPosPaint(grdGridMotivos, e, False)
    End Sub

    Private Sub grdGridMotivos_Scroll(sender As Object, e As ScrollEventArgs) Handles grdGridMotivos.Scroll
        Call fFuncoesGrid.GridBordaSelecao_Scroll(grdGridMotivos)
    End Sub

    Private Sub grdGridMotivos_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles grdGridMotivos.CellFormatting
        Call fFuncoesGrid.GridBordaSelecao_CellFormatting(e)
    End Sub

    Private Sub cmdCancelar_Click(sender As Object, e As EventArgs) Handles cmdCancelar.Click
        DialogResult = DialogResult.Cancel
        Dispose()
    End Sub

    Private Sub cmdConfirmar_Click(sender As Object, e As EventArgs) Handles cmdConfirmar.Click
        ' Clicks that arrive while the form isn't visible are ignored.
        If Not Me.Visible Then Exit Sub
        Call ProcessaEvento(Keys.F3)
    End Sub

#End Region

    Public Sub ProcessaEvento(KeyCode As Integer)
        Select Case CType(KeyCode, Keys)
            Case Keys.Enter, Keys.F3
                Call Confirmar()
            Case Keys.Escape
                DialogResult = DialogResult.Cancel
                Dispose()
        End Select
    End Sub

    Public Sub Confirmar()
        ' With no current row, a message is shown and the form stays open.
        If grdGridMotivos.CurrentRow Is Nothing Then
            Call PDV.MsgBoxNovo("Nenhum registro selecionado.", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
            Exit Sub
        Else
            ' A null Nome cell converts to "", so the check below shows a message and the form
            ' stays open.
            pbMotivoSelecionado = grdGridMotivos.CurrentRow.Cells("Nome").Value.ToString
        End If

        If pbMotivoSelecionado = "" Then
            Call PDV.MsgBoxNovo("Necessário selecionar um motivo.", "Mensagem", frmMensagem.TipoMensagem.MensagemOk, 1)
        Else
            DialogResult = DialogResult.OK
            Dispose()
        End If
    End Sub

#Region "Botões"
    Private Sub cmdConfirmar_GotFocus(sender As Object, e As EventArgs) Handles cmdConfirmar.GotFocus
        Call PDV.InverteCorBotao(cmdConfirmar)

    End Sub

    Private Sub cmdConfirmar_LostFocus(sender As Object, e As EventArgs) Handles cmdConfirmar.LostFocus
        Call PDV.InverteCorBotao(cmdConfirmar)
    End Sub

    Private Sub cmdCancelar_GotFocus(sender As Object, e As EventArgs) Handles cmdCancelar.GotFocus
        Call PDV.InverteCorBotao(cmdCancelar)
    End Sub

    Private Sub cmdCancelar_LostFocus(sender As Object, e As EventArgs) Handles cmdCancelar.LostFocus
        Call PDV.InverteCorBotao(cmdCancelar)
    End Sub

    ''' <summary>
    ''' Closing through the window frame also disposes the form, matching what the buttons do.
    ''' </summary>
    Private Sub frmMotivo_Closed(sender As Object, e As EventArgs) Handles Me.Closed
        Dispose()
    End Sub

#End Region

#End Region
End Class
